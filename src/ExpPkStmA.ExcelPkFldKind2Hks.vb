Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two stages: the i = 1 block fills the leading fields, then the BndLin block runs
    ''' regardless. For i = 1 with TtlLin - BndLin below 1, the BndLin block therefore overwrites
    ''' what the first block wrote.
    ''' </summary>
    Sub ExcelPkFldKind2Hks()
        If i = 1 Then
            ' Format with "#####" has no forced digit, so 1234 gives "1234" and 0 gives an empty
            ' string.
            FLD1 = Format(Rs19.Fields("PK1").Value, "#####")
            FLD2 = Rs19.Fields("PKTL").Value
            ' The second half of the range (FLD3 to FLD5) needs PK2 non-zero and S2 not null. For
            ' example, PK1 = 1 and PK2 = 12 give "1", "-", "12", each followed by PKTL. Otherwise
            ' the three fields are blank.
            If Rs19.Fields("PK2").Value <> 0 And Not IsDBNull(Rs19.Fields("S2").Value) Then
                FLD3 = "-"
                FLD4 = Format(Rs19.Fields("PK2").Value, "#####")
                FLD5 = Rs19.Fields("PKTL").Value
            Else
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
            End If
            ' SubCtn is only set when CTN1 exceeds 1, while FLD19 below takes any CTN1 above 0. So
            ' CTN1 = 1 leaves SubCtn blank but FLD19 = 1.
            If Rs19.Fields("CTN1").Value > 1 Then
                SubCtn = Rs19.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            ' OptIndex1 picks CSREC as the index column. Any other state uses RCN, with the same
            ' blank-on-zero format.
            If OptIndex1.Checked = True Then
                FLD6 = Format(Rs19.Fields("CSREC").Value, "#####")
            Else
                FLD6 = Format(Rs19.Fields("RCN").Value, "#####")
            End If
            ' The first checked button in the order 20, 1 to 9 decides FLD7 and FLD8. Buttons 20,
            ' 3 and 7 blank both fields, and if none is checked, NBR alone is used.
            If OptNbr20.Checked = True Then
                FLD7 = ""
                FLD8 = ""
            Else
                If OptNbr1.Checked = True Then
                    FLD7 = Rs19.Fields("OURNBR").Value
                    FLD8 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD7 = Rs19.Fields("FCTYNBR").Value
                        FLD8 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD7 = ""
                            FLD8 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                FLD7 = Rs19.Fields("PINBR").Value
                                FLD8 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD7 = Rs19.Fields("NBR").Value
                                    FLD8 = Rs19.Fields("OURNBR").Value
                                Else
                                    If OptNbr6.Checked = True Then
                                        FLD7 = Rs19.Fields("NBR").Value
                                        FLD8 = Rs19.Fields("FCTYNBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD7 = ""
                                            FLD8 = ""
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD7 = Rs19.Fields("NBR").Value
                                                FLD8 = Rs19.Fields("PINBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD7 = Rs19.Fields("PINBR").Value
                                                    FLD8 = Rs19.Fields("FCTYNBR").Value
                                                Else
                                                    FLD7 = Rs19.Fields("NBR").Value
                                                    FLD8 = ""
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The description family is DESP, DESE or DESC for OptDes0 to OptDes2, with DES
            ' otherwise. Only the first 22 characters are kept, and shorter text is unchanged.
            If OptDes0.Checked = True Then
                FLD9 = Mid(Rs19.Fields("DESP1").Value, 1, 22)
            Else
                If OptDes1.Checked = True Then
                    FLD9 = Mid(Rs19.Fields("DESE1").Value, 1, 22)
                Else
                    If OptDes2.Checked = True Then
                        FLD9 = Mid(Rs19.Fields("DESC1").Value, 1, 22)
                    Else
                        FLD9 = Mid(Rs19.Fields("DES1").Value, 1, 22)
                    End If
                End If
            End If
            If TtlLin <= 1 Then
                FLD10 = Rs19.Fields("A1").Value
                FLD11 = Format(Rs19.Fields("SQ").Value, "#######")
                ' OptDes2 also switches the unit column from UNIT to CUNIT, matching the DESC
                ' description family.
                If OptDes2.Checked = True Then
                    FLD12 = Rs19.Fields("CUNIT").Value
                Else
                    FLD12 = Rs19.Fields("UNIT").Value
                End If
                FLD13 = Rs19.Fields("A1").Value
                ' A zero weight prints as blank, not "0.00". Non-zero values keep two decimals, so
                ' 12.5 becomes "12.50" and 0.5 becomes "0.50".
                If Rs19.Fields("NW").Value <> 0 Then
                    FLD14 = Format(Rs19.Fields("NW").Value, "###0.00")
                Else
                    FLD14 = ""
                End If
                FLD15 = Rs19.Fields("A1").Value
                If Rs19.Fields("GW").Value <> 0 Then
                    FLD16 = Format(Rs19.Fields("GW").Value, "###0.00")
                Else
                    FLD16 = ""
                End If
                ' OptKind1 suppresses the measure pair FLD17 and FLD18. Otherwise MEA is shown
                ' with the same blank-on-zero rule.
                If OptKind1.Checked = True Then
                    FLD17 = ""
                    FLD18 = ""
                Else
                    FLD17 = Rs19.Fields("A1").Value
                    If Rs19.Fields("MEA").Value <> 0 Then
                        FLD18 = Format(Rs19.Fields("MEA").Value, "####0.00")
                    Else
                        FLD18 = ""
                    End If
                End If
                If Rs19.Fields("CTN1").Value > 0 Then
                    FLD19 = Rs19.Fields("CTN1").Value
                Else
                    FLD19 = ""
                End If
            Else
                FLD10 = ""
                FLD11 = ""
                FLD12 = ""
                FLD13 = ""
                FLD14 = ""
                FLD15 = ""
                FLD16 = ""
                FLD17 = ""
                FLD18 = ""
                FLD19 = ""
                FLD20 = ""
                FLD21 = ""
            End If
        End If
        If BndLin = 0 Then
            ' The And operator evaluates both comparisons. With BndLin = 0 the upper bound is
            ' TtlLin itself.
            If i > 1 And i <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                If OptDes0.Checked = True Then
                    ' Format(i, "##") gives "3" for i = 3 and "12" for i = 12, so the column names
                    ' are DESP3 or DESP12. No zero padding is added.
                    DESVAR1 = "DESP" + Format(i, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(i, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(i, "##")
                        Else
                            DESVAR1 = "DES" + Format(i, "##")
                        End If
                    End If
                End If
                ' AndAlso skips Trim when the column is DBNull. A null or blank description leaves
                ' FLD9 onward unassigned on this call.
                If Not IsDBNull(Rs19.Fields(DESVAR1).Value) AndAlso Trim(Rs19.Fields(DESVAR1).Value) <> "" Then
                    If i < TtlLin Then
                        FLD9 = Mid(Rs19.Fields(DESVAR1).Value, 1, 22)
                        FLD10 = ""
                        FLD11 = ""
                        FLD12 = ""
                        FLD13 = ""
                        FLD14 = ""
                        FLD15 = ""
                        FLD16 = ""
                        FLD17 = ""
                        FLD18 = ""
                        FLD19 = ""
                        FLD20 = ""
                        FLD21 = ""
                    Else
                        ' On the last line the description is taken whole, without the
                        ' 22-character cut used elsewhere.
                        FLD9 = Rs19.Fields(DESVAR1).Value
                        FLD10 = Rs19.Fields("A1").Value
                        FLD11 = Format(Rs19.Fields("SQ").Value, "#######")
                        If OptDes2.Checked = True Then
                            FLD12 = Rs19.Fields("CUNIT").Value
                        Else
                            FLD12 = Rs19.Fields("UNIT").Value
                        End If
                        FLD13 = Rs19.Fields("A1").Value
                        If Rs19.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs19.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs19.Fields("A1").Value
                        If Rs19.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs19.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If OptKind1.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs19.Fields("A1").Value
                            If Rs19.Fields("MEA").Value <> 0 Then
                                FLD18 = Format(Rs19.Fields("MEA").Value, "####0.00")
                            Else
                                FLD18 = ""
                            End If
                        End If
                        If Rs19.Fields("CTN1").Value > 0 Then
                            FLD19 = Rs19.Fields("CTN1").Value
                        Else
                            FLD19 = ""
                        End If
                    End If
                End If
            End If
        Else
            If i > 1 And i <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(i, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(i, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(i, "##")
                        Else
                            DESVAR1 = "DES" + Format(i, "##")
                        End If
                    End If
                End If
                ' Reached only for a non-null, non-blank description. Every field from FLD5 to
                ' FLD21 is then assigned on this line.
                If Not IsDBNull(Rs19.Fields(DESVAR1).Value) AndAlso Trim(Rs19.Fields(DESVAR1).Value) <> "" Then
                    FLD9 = Mid(Rs19.Fields(DESVAR1).Value, 1, 22)
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                    FLD12 = ""
                    FLD13 = ""
                    FLD14 = ""
                    FLD15 = ""
                    FLD16 = ""
                    FLD17 = ""
                    FLD18 = ""
                    FLD19 = ""
                    FLD20 = ""
                    FLD21 = ""
                End If
            End If
            ' The last BndLin lines clear the leading fields. They then use offsets from TtlLin -
            ' BndLin: +1 for the first trailing line and +2 for the second.
            If i > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                If i = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        FLD9 = Trim(Rs19.Fields("BRAND").Value) + " " + Trim(Rs19.Fields("MODELA").Value) + " " + Trim(Rs19.Fields("MODELB").Value) + " " + Trim(Rs19.Fields("YEA").Value)
                        FLD10 = Rs19.Fields("A1").Value
                        FLD11 = Format(Rs19.Fields("SQ").Value, "#######")
                        If OptDes2.Checked = True Then
                            FLD12 = Rs19.Fields("CUNIT").Value
                        Else
                            FLD12 = Rs19.Fields("UNIT").Value
                        End If
                        FLD13 = Rs19.Fields("A1").Value
                        If Rs19.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs19.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs19.Fields("A1").Value
                        If Rs19.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs19.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If OptKind1.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs19.Fields("A1").Value
                            If Rs19.Fields("MEA").Value <> 0 Then
                                FLD18 = Format(Rs19.Fields("MEA").Value, "####0.00")
                            Else
                                FLD18 = ""
                            End If
                        End If
                        If Rs19.Fields("CTN1").Value > 0 Then
                            FLD19 = Rs19.Fields("CTN1").Value
                        Else
                            FLD19 = ""
                        End If
                    End If
                    ' With two trailing lines, the first holds only BRAND and MODELA and blanks
                    ' the figures. The next line then supplies them.
                    If BndLin = 2 Then
                        FLD9 = Trim(Rs19.Fields("BRAND").Value) + " " + Trim(Rs19.Fields("MODELA").Value)
                        FLD10 = ""
                        FLD11 = ""
                        FLD12 = ""
                        FLD13 = ""
                        FLD14 = ""
                        FLD15 = ""
                        FLD16 = ""
                        FLD17 = ""
                        FLD18 = ""
                        FLD19 = ""
                        FLD20 = ""
                        FLD21 = ""
                    End If
                End If
                If i = TtlLin - BndLin + 2 Then
                    FLD9 = Trim(Rs19.Fields("MODELB").Value) + " " + Trim(Rs19.Fields("YEA").Value)
                    FLD10 = Rs19.Fields("A1").Value
                    FLD11 = Format(Rs19.Fields("SQ").Value, "#######")
                    If OptDes2.Checked = True Then
                        FLD12 = Rs19.Fields("CUNIT").Value
                    Else
                        FLD12 = Rs19.Fields("UNIT").Value
                    End If
                    FLD13 = Rs19.Fields("A1").Value
                    If Rs19.Fields("NW").Value <> 0 Then
                        FLD14 = Format(Rs19.Fields("NW").Value, "###0.00")
                    Else
                        FLD14 = ""
                    End If
                    FLD15 = Rs19.Fields("A1").Value
                    If Rs19.Fields("GW").Value <> 0 Then
                        FLD16 = Format(Rs19.Fields("GW").Value, "###0.00")
                    Else
                        FLD16 = ""
                    End If
                    If OptKind1.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs19.Fields("A1").Value
                        If Rs19.Fields("MEA").Value <> 0 Then
                            FLD18 = Format(Rs19.Fields("MEA").Value, "####0.00")
                        Else
                            FLD18 = ""
                        End If
                    End If
                    If Rs19.Fields("CTN1").Value > 0 Then
                        FLD19 = Rs19.Fields("CTN1").Value
                    Else
                        FLD19 = ""
                    End If
                End If
            End If
        End If
    End Sub
End Class
