Imports ADODB
Imports System.Math
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed line. The xxi = 1 block and the BndLin blocks are separate If
    ''' statements, not one ElseIf chain, so more than one can run for the same line, and the later
    ''' one overwrites what the earlier one set.
    ''' </summary>
    Sub PkFldKind2()

        If xxi = 1 Then
            ' A zero PK1 leaves both package columns blank instead of printing a zero.
            If Rs1.Fields("PK1").Value <> 0 Then
                ' OptOmk2 puts the PKTL text before the package number; otherwise the number comes
                ' first.
                If OptOmk2.Checked Then
                    FLD1 = Rs1.Fields("PKTL").Value
                    ' "#####" prints a whole number with no leading zeros and rounds any fraction:
                    ' PK1 = 12 gives "12" and 12.6 gives "13".
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' Both columns are cleared so that a package number from the previous record does
                ' not carry over to this one.
                FLD1 = "" : FLD2 = ""
            End If
            ' The "-" and the second package number print only when PK2 is nonzero and S2 is
            ' present. A range then reads: first number, PKTL, "-", second number, PKTL.
            If Rs1.Fields("PK2").Value <> 0 And IsDBNull(Rs1.Fields("S2")) <> True Then
                FLD3 = "-"
                ' With PK1 = 1, PK2 = 20 and PKTL = "CTNS", unchecked gives "1", "CTNS", "-",
                ' "20", "CTNS", and checked gives "CTNS", "1", "-", "CTNS", "20".
                If OptOmk2.Checked Then
                    FLD4 = Rs1.Fields("PKTL").Value
                    FLD5 = Format(Rs1.Fields("PK2").Value, "#####")
                Else
                    FLD4 = Format(Rs1.Fields("PK2").Value, "#####")
                    FLD5 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' All three range columns are cleared together, so a single package prints with no
                ' trailing dash.
                FLD3 = "" : FLD4 = "" : FLD5 = ""
            End If
            ' A carton count of 1 or less leaves SubCtn blank, so only multi-carton packages show
            ' a count.
            If Rs1.Fields("CTN1").Value > 1 Then
                ' SubCtn takes the raw CTN1 value, not a formatted string, so CTN1 = 3 stores 3
                ' while CTN1 = 1 stores an empty string.
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            ' With "#####" an index of zero formats to an empty string and prints blank.
            If OptIndex1.Checked Then
                ' OptIndex1 chooses CSREC as the index column, and any other choice uses RCN with
                ' the same five-digit format.
                FLD6 = Format(Rs1.Fields("CSREC").Value, "#####")
            Else
                FLD6 = Format(Rs1.Fields("RCN").Value, "#####")
            End If
            ' OptNbr21 prints no number at all. If no option is checked, CODENBR prints alone in
            ' FLD7.
            If OptNbr21.Checked Then
                ' Every branch of this chain assigns both FLD7 and FLD8, so the number columns
                ' never keep a value from an earlier record.
                FLD7 = "" : FLD8 = ""
            ElseIf OptNbr1.Checked Then
                FLD7 = Rs1.Fields("CBCNBR").Value : FLD8 = ""
            ElseIf OptNbr2.Checked Then
                FLD7 = Rs1.Fields("NBR").Value : FLD8 = ""
            ElseIf OptNbr3.Checked Then
                FLD7 = Rs1.Fields("OURNBR").Value : FLD8 = ""
            ElseIf OptNbr4.Checked Then
                FLD7 = Rs1.Fields("FCTYNBR").Value : FLD8 = ""
            ElseIf OptNbr5.Checked Then
                FLD7 = Rs1.Fields("PINBR").Value : FLD8 = ""
            ElseIf OptNbr6.Checked Then
                ' OptNbr6 to OptNbr20 print two numbers side by side. Options 6 to 9 put CODENBR
                ' first, 10 to 13 put CBCNBR first, 14 to 16 put NBR first, 17 and 18 put OURNBR
                ' first, 19 puts FCTYNBR first, and 20 pairs CODENBR with CBCNBR.
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = Rs1.Fields("NBR").Value
            ElseIf OptNbr7.Checked Then
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr8.Checked Then
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr9.Checked Then
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr10.Checked Then
                FLD7 = Rs1.Fields("CBCNBR").Value : FLD8 = Rs1.Fields("NBR").Value
            ElseIf OptNbr11.Checked Then
                FLD7 = Rs1.Fields("CBCNBR").Value : FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr12.Checked Then
                FLD7 = Rs1.Fields("CBCNBR").Value : FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr13.Checked Then
                FLD7 = Rs1.Fields("CBCNBR").Value : FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr14.Checked Then
                FLD7 = Rs1.Fields("NBR").Value : FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr15.Checked Then
                FLD7 = Rs1.Fields("NBR").Value : FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr16.Checked Then
                FLD7 = Rs1.Fields("NBR").Value : FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr17.Checked Then
                FLD7 = Rs1.Fields("OURNBR").Value : FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr18.Checked Then
                FLD7 = Rs1.Fields("OURNBR").Value : FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr19.Checked Then
                FLD7 = Rs1.Fields("FCTYNBR").Value : FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr20.Checked Then
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = Rs1.Fields("CBCNBR").Value
            Else
                FLD7 = Rs1.Fields("CODENBR").Value : FLD8 = ""
            End If
            ' This reads the first description field, suffix 1. Later lines use the same prefix
            ' with the line number.
            If OptDes0.Checked Then
                ' The suffix-1 description is copied with no DBNull or blank test, unlike later
                ' printed lines, which test the value first.
                FLD9 = Rs1.Fields("DESP1").Value
            ElseIf OptDes1.Checked Then
                FLD9 = Rs1.Fields("DESE1").Value
            ElseIf OptDes2.Checked Then
                FLD9 = Rs1.Fields("DESC1").Value
            Else
                FLD9 = Rs1.Fields("DES1").Value
            End If
            ' With more than one line, the value columns stay blank here and are filled on a later
            ' line, so they print once per record.
            If TtlLin <= 1 Then
                ' FLD10, FLD13, FLD15 and FLD17 all take A1, each set just before the column it
                ' precedes: SQ in FLD11, NW in FLD14, GW in FLD16 and MEA in FLD18.
                FLD10 = Rs1.Fields("A1").Value
                FLD11 = Rs1.Fields("SQ").Value
                ' OptDes2 pairs the DESC descriptions with CUNIT. For the MEXICOPK form FLD12 is
                ' not set here; PkMexicoUnit is called instead.
                If OptDes2.Checked Then
                    FLD12 = Rs1.Fields("CUNIT").Value
                ElseIf ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' This method does not assign FLD12 on the MEXICOPK path, so whatever
                    ' PkMexicoUnit leaves there is what prints.
                    PkMexicoUnit()
                Else
                    FLD12 = Rs1.Fields("UNIT").Value
                End If
                FLD13 = Rs1.Fields("A1").Value
                ' A zero net or gross weight prints blank. "###0.00" always shows two decimals, so
                ' 12.5 prints as "12.50" and 0.4 as "0.40".
                If Rs1.Fields("NW").Value <> 0 Then
                    FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                Else
                    FLD14 = ""
                End If
                FLD15 = Rs1.Fields("A1").Value
                ' GW is tested against zero on its own, so a record can print a gross weight next
                ' to a blank net weight.
                If Rs1.Fields("GW").Value <> 0 Then
                    FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                Else
                    FLD16 = ""
                End If
                ' For CaseType RT with OptRmk0, the measurement column carries HSCODE and the A1
                ' column beside it is blank.
                If CaseType = "RT" And OptRmk0.Checked = True Then
                    FLD17 = ""
                    FLD18 = Rs1.Fields("HSCODE").Value
                Else
                    ' OptKind2 leaves both measurement columns blank.
                    If OptKind2.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        ' A zero measurement prints blank.
                        If Rs1.Fields("MEA").Value <> 0 Then
                            ' FRTCAC "2" shows the measurement to four decimals, otherwise two:
                            ' 1.5 prints as "1.5000" versus "1.50".
                            If ExpTableStru.FRTCAC = "2" Then
                                ' The two-decimal format rounds, so 2.3456 prints as "2.35", while
                                ' the four-decimal format keeps "2.3456".
                                FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                            Else
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            End If
                        Else
                            FLD18 = ""
                        End If
                    End If
                End If
                ' When CaseType is ELLEVAN and MCSTM is R001, a non-blank CSREC2 is used as the
                ' order reference, with PIODNB as the fallback.
                If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                    If Not IsDBNull(Rs1.Fields("CSREC2").Value) And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                        FLD19 = Rs1.Fields("CSREC2").Value
                    Else
                        FLD19 = Rs1.Fields("PIODNB").Value
                    End If
                Else
                    ' In every other case a null PIODNB prints blank.
                    If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                        FLD19 = Rs1.Fields("PIODNB").Value
                    Else
                        FLD19 = ""
                    End If
                End If
            Else
                FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = "" : FLD14 = "" : FLD15 = "" : FLD16 = "" : FLD17 = "" : FLD18 = "" : FLD19 = ""
            End If
        End If

        ' With BndLin 0 the bound TtlLin - BndLin is simply TtlLin, so every line from 2 to TtlLin
        ' is a description line.
        If BndLin = 0 Then '瀏覽模式時，明細要重印
            If xxi > 1 And (xxi <= (TtlLin - BndLin)) Then

                ' The package and number columns are cleared so they print only on the first line
                ' of each record.
                FLD1 = "" : FLD2 = "" : FLD3 = "" : FLD4 = ""
                FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = ""

                If OptDes0.Checked Then
                    ' Format(xxi, "##") adds no leading zero, so xxi = 3 with OptDes1 gives DESE3
                    ' and xxi = 12 gives DESE12. The record's field names must follow that
                    ' unpadded pattern.
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If

                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Middle lines print the description only. The final line, xxi = TtlLin, also
                    ' carries the value columns, but only when its own description is non-blank.
                    If xxi < TtlLin Then
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = ""
                        FLD14 = "" : FLD15 = "" : FLD16 = "" : FLD17 = ""
                        FLD18 = "" : FLD19 = ""
                    Else
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value
                        If OptDes2.Checked Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        ElseIf ExpTableStru.PRTFORM = "MEXICOPK" Then
                            PkMexicoUnit()
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
                        FLD13 = Rs1.Fields("A1").Value
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs1.Fields("A1").Value
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If CaseType = "RT" And OptRmk0.Checked = True Then
                            FLD17 = ""
                            FLD18 = Rs1.Fields("HSCODE").Value
                        Else
                            If OptKind2.Checked = True Then
                                FLD17 = ""
                                FLD18 = ""
                            Else
                                FLD17 = Rs1.Fields("A1").Value
                                If Rs1.Fields("MEA").Value <> 0 Then
                                    If ExpTableStru.FRTCAC = "2" Then
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                    Else
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                    End If
                                Else
                                    FLD18 = ""
                                End If
                            End If
                        End If
                        If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                            If Not IsDBNull(Rs1.Fields("CSREC2").Value) And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                                FLD19 = Rs1.Fields("CSREC2").Value
                            Else
                                FLD19 = Rs1.Fields("PIODNB").Value
                            End If
                        Else
                            If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                                FLD19 = Rs1.Fields("PIODNB").Value
                            Else
                                FLD19 = ""
                            End If
                        End If
                    End If
                Else
                    ' On the final line this blanking also removes the value columns, so a record
                    ' whose last description is empty prints no quantities or weights in browse
                    ' mode.
                    FLD9 = ""
                    FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = ""
                    FLD14 = "" : FLD15 = "" : FLD16 = "" : FLD17 = ""
                    FLD18 = "" : FLD19 = ""
                End If

            End If
        Else '列印模式時，明細要重印
            ' Here the last BndLin lines are kept for brand text. Description lines stop at TtlLin
            ' - BndLin and never carry the value columns.
            If xxi > 1 And (xxi <= (TtlLin - BndLin)) Then

                FLD1 = "" : FLD2 = "" : FLD3 = "" : FLD4 = ""
                FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = ""

                ' Field names are built the same unpadded way as in browse mode. With TtlLin = 5
                ' and BndLin = 2 under the default option, only DES2 and DES3 are read, and DES4
                ' and DES5 are never used.
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If

                If Not IsDBNull(Rs1.Fields(DESVAR1)) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Value columns stay blank on every description line in this mode, even the
                    ' last one before the brand lines.
                    FLD9 = Rs1.Fields(DESVAR1).Value
                    FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = ""
                    FLD10 = "" : FLD11 = "" : FLD12 = ""
                    FLD13 = "" : FLD14 = "" : FLD15 = "" : FLD16 = ""
                    FLD17 = "" : FLD18 = "" : FLD19 = ""
                Else
                    FLD9 = ""
                    FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = ""
                    FLD14 = "" : FLD15 = "" : FLD16 = "" : FLD17 = ""
                    FLD18 = "" : FLD19 = ""
                End If

            End If

            If xxi > (TtlLin - BndLin) Then

                FLD1 = "" : FLD2 = "" : FLD3 = "" : FLD4 = ""
                FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = ""

                ' First brand line. Only BndLin values of 1 and 2 have a layout in this block, and
                ' for any other count FLD9 to FLD19 are not assigned here.
                If xxi = ((TtlLin - BndLin) + 1) Then
                    ' With one brand line, brand, both models, year and the value columns all
                    ' share that line.
                    If BndLin = 1 Then
                        ' Each part is trimmed and joined with single spaces, so a blank MODELA
                        ' leaves two adjacent spaces between BRAND and MODELB.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value
                        If OptDes2.Checked Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        ElseIf ExpTableStru.PRTFORM = "MEXICOPK" Then
                            PkMexicoUnit()
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
                        FLD13 = Rs1.Fields("A1").Value
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs1.Fields("A1").Value
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If CaseType = "RT" And OptRmk0.Checked = True Then
                            FLD17 = ""
                            ' HSCODE is copied as it stands, with no format or zero test, unlike
                            ' MEA in the other branch.
                            FLD18 = Rs1.Fields("HSCODE").Value
                        Else
                            If OptKind2.Checked = True Then
                                FLD17 = ""
                                FLD18 = ""
                            Else
                                FLD17 = Rs1.Fields("A1").Value
                                If Rs1.Fields("MEA").Value <> 0 Then
                                    If ExpTableStru.FRTCAC = "2" Then
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                    Else
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                    End If
                                Else
                                    FLD18 = ""
                                End If
                            End If
                        End If
                        If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                            If Not IsDBNull(Rs1.Fields("CSREC2").Value) And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                                FLD19 = Rs1.Fields("CSREC2").Value
                            Else
                                FLD19 = Rs1.Fields("PIODNB").Value
                            End If
                        Else
                            If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                                FLD19 = Rs1.Fields("PIODNB").Value
                            Else
                                FLD19 = ""
                            End If
                        End If
                    End If
                    ' With two brand lines, the first holds only BRAND and MODELA; the value
                    ' columns wait for the next line.
                    If BndLin = 2 Then
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = ""
                        FLD14 = "" : FLD15 = "" : FLD16 = "" : FLD17 = ""
                        FLD18 = "" : FLD19 = ""
                    End If
                End If
                ' With BndLin 2 this is line TtlLin. It finishes the brand text and carries the
                ' value columns.
                If xxi = ((TtlLin - BndLin) + 2) Then
                    ' Parts are trimmed and joined as on the first brand line, so a blank YEA
                    ' leaves a trailing space after MODELB.
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                    FLD10 = Rs1.Fields("A1").Value
                    FLD11 = Rs1.Fields("SQ").Value
                    If OptDes2.Checked Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    ElseIf ExpTableStru.PRTFORM = "MEXICOPK" Then
                        PkMexicoUnit()
                    Else
                        FLD12 = Rs1.Fields("UNIT").Value
                    End If
                    FLD13 = Rs1.Fields("A1").Value
                    If Rs1.Fields("NW").Value <> 0 Then
                        FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                    Else
                        FLD14 = ""
                    End If
                    FLD15 = Rs1.Fields("A1").Value
                    If Rs1.Fields("GW").Value <> 0 Then
                        FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                    Else
                        FLD16 = ""
                    End If
                    If CaseType = "RT" And OptRmk0.Checked = True Then
                        FLD17 = ""
                        FLD18 = Rs1.Fields("HSCODE").Value
                    Else
                        If OptKind2.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If Rs1.Fields("MEA").Value <> 0 Then
                                If ExpTableStru.FRTCAC = "2" Then
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                Else
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                End If
                            Else
                                FLD18 = ""
                            End If
                        End If
                    End If
                    If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                        If Not IsDBNull(Rs1.Fields("CSREC2").Value) And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                            FLD19 = Rs1.Fields("CSREC2").Value
                        Else
                            FLD19 = Rs1.Fields("PIODNB").Value
                        End If
                    Else
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                            FLD19 = Rs1.Fields("PIODNB").Value
                        Else
                            FLD19 = ""
                        End If
                    End If
                End If

            End If
        End If

    End Sub

End Class
