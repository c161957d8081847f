Partial Public Class ExpPkinvPB
    Inherits Form

    ''' <summary>
    ''' Reads Rs1, xxi, TtlLin and BndLin and writes no cells itself. Worked layout for TtlLin = 4
    ''' and BndLin = 2: xxi 1 gives the identity columns and description 1 with blank quantities,
    ''' xxi 2 gives description 2 only, xxi 3 gives BRAND and MODELA, and xxi 4 gives MODELB, YEA
    ''' and the quantities. With BndLin = 0 and TtlLin = 3, xxi 3 is the line that carries the
    ''' quantities.
    ''' </summary>
    Sub ExcelPkFldKind2()

        If xxi = 1 Then

            ' A PK1 of zero leaves the package start blank. Otherwise the number is written
            ' without leading zeros, with PKTL after it, or before it when OptOmk2 is checked.
            If Rs1.Fields("PK1").Value <> 0 Then
                If OptOmk2.Checked = True Then
                    FLD1 = Rs1.Fields("PKTL").Value
                    ' The "#####" pattern drops leading zeros and decimals and rounds to a whole
                    ' number, so PK1 = 12 gives "12" and 12.6 gives "13".
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                FLD1 = ""
                FLD2 = ""
            End If
            ' The end of the range and its "-" appear only when PK2 is non-zero and S2 is not
            ' null; otherwise FLD3 to FLD5 are blank. Example with OptOmk2 unchecked, PK1 = 1 and
            ' PK2 = 12: FLD1 to FLD5 read "1", PKTL, "-", "12", PKTL.
            If Rs1.Fields("PK2").Value <> 0 And Not IsDBNull(Rs1.Fields("S2").Value) Then
                ' FLD3 holds only the separator, so it is blank exactly when the end of the range
                ' is left out.
                FLD3 = "-"
                If OptOmk2.Checked = True Then
                    FLD4 = Rs1.Fields("PKTL").Value
                    FLD5 = Format(Rs1.Fields("PK2").Value, "#####")
                Else
                    FLD4 = Format(Rs1.Fields("PK2").Value, "#####")
                    FLD5 = Rs1.Fields("PKTL").Value
                End If
            Else
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
            End If
            '=======================================================箱号
            If Rs1.Fields("CTN1").Value > 1 Then
                ' Only a carton count above 1 is shown. A count of 1, 0 or less leaves SubCtn
                ' blank.
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            ' The index column is CSREC when OptIndex1 is checked, otherwise RCN.
            If OptIndex1.Checked = True Then
                ' A zero CSREC prints as an empty string, since "#" shows no digit for a zero
                ' value.
                FLD6 = Format(Rs1.Fields("CSREC").Value, "#####")
            Else
                ' RCN gets the same "#####" treatment, so a zero RCN also prints blank.
                FLD6 = Format(Rs1.Fields("RCN").Value, "#####")
            End If

            ' Reference number pair. Options are tested in chain order, and the first checked one
            ' decides FLD7 and FLD8. OptNbr21 clears both. OptNbr1 to OptNbr5 fill FLD7 only, and
            ' the rest fill a pair. With none of them checked, FLD7 gets CODENBR, or SASONBR for
            ' the SASOPK layout, and FLD8 stays blank.
            If OptNbr21.Checked = True Then
                ' OptNbr21 is tested before every other OptNbr option, so it takes effect even if
                ' another one is checked.
                FLD7 = ""
                FLD8 = ""
            Else
                If OptNbr1.Checked = True Then
                    ' The single-number options map as follows: 1 takes CBCNBR, 2 NBR, 3 OURNBR, 4
                    ' FCTYNBR and 5 PINBR. Each of them leaves FLD8 blank.
                    FLD7 = Rs1.Fields("CBCNBR").Value
                    FLD8 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD7 = Rs1.Fields("NBR").Value
                        FLD8 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD7 = Rs1.Fields("OURNBR").Value
                            FLD8 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                FLD7 = Rs1.Fields("FCTYNBR").Value
                                FLD8 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD7 = Rs1.Fields("PINBR").Value
                                    FLD8 = ""
                                Else
                                    If OptNbr6.Checked = True Then
                                        ' Options 6 to 9 pair CODENBR in FLD7 with NBR, OURNBR,
                                        ' FCTYNBR and PINBR in turn. Options 10 to 13 repeat the
                                        ' same second columns with CBCNBR first.
                                        FLD7 = Rs1.Fields("CODENBR").Value
                                        FLD8 = Rs1.Fields("NBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD7 = Rs1.Fields("CODENBR").Value
                                            FLD8 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD7 = Rs1.Fields("CODENBR").Value
                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD7 = Rs1.Fields("CODENBR").Value
                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If OptNbr10.Checked = True Then
                                                        FLD7 = Rs1.Fields("CBCNBR").Value
                                                        FLD8 = Rs1.Fields("NBR").Value
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD7 = Rs1.Fields("CBCNBR").Value
                                                            FLD8 = Rs1.Fields("OURNBR").Value
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD7 = Rs1.Fields("CBCNBR").Value
                                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD7 = Rs1.Fields("CBCNBR").Value
                                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                                Else
                                                                    If OptNbr14.Checked = True Then
                                                                        ' Options 14 to 19 cover each pair drawn from NBR,
                                                                        ' OURNBR, FCTYNBR and PINBR, in that order. The
                                                                        ' earlier column of the pair goes to FLD7.
                                                                        FLD7 = Rs1.Fields("NBR").Value
                                                                        FLD8 = Rs1.Fields("OURNBR").Value
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD7 = Rs1.Fields("NBR").Value
                                                                            FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD7 = Rs1.Fields("NBR").Value
                                                                                FLD8 = Rs1.Fields("PINBR").Value
                                                                            Else
                                                                                If OptNbr17.Checked = True Then
                                                                                    FLD7 = Rs1.Fields("OURNBR").Value
                                                                                    FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD7 = Rs1.Fields("OURNBR").Value
                                                                                        FLD8 = Rs1.Fields("PINBR").Value
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            FLD7 = Rs1.Fields("FCTYNBR").Value
                                                                                            FLD8 = Rs1.Fields("PINBR").Value
                                                                                        Else
                                                                                            If OptNbr20.Checked = True Then
                                                                                                ' Option 20 is the only pair with CBCNBR in second
                                                                                                ' place, after CODENBR.
                                                                                                FLD7 = Rs1.Fields("CODENBR").Value
                                                                                                FLD8 = Rs1.Fields("CBCNBR").Value
                                                                                            Else
                                                                                                '2016/03/28 新規
                                                                                                If PRTFORM = "SASOPK" Then
                                                                                                    ' The default case depends on PRTFORM, so the SASOPK
                                                                                                    ' layout shows SASONBR where other layouts show
                                                                                                    ' CODENBR.
                                                                                                    FLD7 = Rs1.Fields("SASONBR").Value
                                                                                                Else
                                                                                                    FLD7 = Rs1.Fields("CODENBR").Value
                                                                                                End If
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
            End If

            '箱号区分
            If IsNumeric(FLD7) = True Then
                ' Tags FLD7 by how many zeros it starts with. Longer prefixes are tested first,
                ' since a value starting with "00000" also starts with "0000". Example: "00123"
                ' fails the 5-, 4- and 3-zero tests and gets NUM2. "12345" gets CHR, as does any
                ' value IsNumeric rejects.
                If Trim(Mid(FLD7, 1, 5)) = "00000" Then
                    ' Mid with a count longer than the text returns the whole text, so a short
                    ' value such as "00" cannot equal "00000" or "0000" and falls through to the
                    ' 2-zero test.
                    Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD7, 1, 4)) = "0000" Then
                        Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD7, 1, 3)) = "000" Then
                            Fld2Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD7, 1, 2)) = "00" Then
                                Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD7, 1, 1)) = "0" Then
                                    Fld2Nbr = "NUM"
                                Else
                                    Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' IsNumeric rejects an empty string, so a blank FLD7, as under OptNbr21, is tagged
                ' CHR.
                Fld2Nbr = "CHR"
            End If

            ' Same leading-zero tagging for FLD8 into Fld3Nbr. Keep both chains in step.
            If IsNumeric(FLD8) = True Then
                If Trim(Mid(FLD8, 1, 5)) = "00000" Then
                    Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD8, 1, 4)) = "0000" Then
                        Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD8, 1, 3)) = "000" Then
                            Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD8, 1, 2)) = "00" Then
                                Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD8, 1, 1)) = "0" Then
                                    Fld3Nbr = "NUM"
                                Else
                                    Fld3Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' FLD8 is blank under OptNbr21, options 1 to 5 and the default case, so Fld3Nbr is
                ' CHR in all of those.
                Fld3Nbr = "CHR"
            End If
            '=====================================================
            If OptDes0.Checked = True Then
                ' The description column follows the OptDes choice: DESP, DESE (SDES for SASOPK)
                ' or DESC, with DES when none is checked. The later-line branches build the same
                ' prefixes by name, so a change here has to be mirrored there.
                FLD9 = Rs1.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then
                    '2016/02/10
                    If PRTFORM = "SASOPK" Then
                        ' SASOPK reads the SDES columns in place of DESE. The later-line branches
                        ' build SDES names for the same case, so both places must agree.
                        FLD9 = Rs1.Fields("SDES1").Value
                    Else
                        FLD9 = Rs1.Fields("DESE1").Value
                    End If
                Else
                    If OptDes2.Checked = True Then
                        FLD9 = Rs1.Fields("DESC1").Value
                    Else
                        ' DES1 is the fallback when no OptDes option is checked.
                        FLD9 = Rs1.Fields("DES1").Value
                    End If
                End If
            End If

            ' A leading "=" becomes "-" and the text after it is cut to 29 characters, so the cell
            ' text never begins with "=". Example: "=SIZE M" becomes "-SIZE M". Text not starting
            ' with "=" keeps its full length.
            If Trim(Mid(FLD9, 1, 1)) = "=" Then
                ' Mid from position 2 takes up to 29 characters. A 40-character text starting with
                ' "=" therefore comes out as "-" plus 29 characters, 30 in all.
                FLD9 = "-" + Mid(FLD9, 2, 29)
            End If

            If TtlLin <= 1 Then
                ' A1 is written before each of SQ, NW, GW and MEA, into FLD10, FLD13, FLD15 and
                ' FLD17.
                FLD10 = Rs1.Fields("A1").Value
                ' SQ is copied as read with no formatting, unlike the weights and the volume.
                FLD11 = Rs1.Fields("SQ").Value
                ' The unit follows the description choice, so CUNIT goes with the DESC columns.
                ' For MEXICOPK, FLD12 is not assigned in this method.
                If OptDes2.Checked = True Then
                    FLD12 = Rs1.Fields("CUNIT").Value
                Else
                    'UNIT2017/01/20
                    If PRTFORM = "MEXICOPK" Then
                        Call PkMexicoUnit()
                    Else
                        FLD12 = Rs1.Fields("UNIT").Value
                    End If
                End If
                FLD13 = Rs1.Fields("A1").Value
                ' Zero weights print blank. "###0.00" always shows two decimals and at least one
                ' integer digit: 12.5 gives "12.50", and 0.456 gives "0.46".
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

                '2014/02/12
                If CaseType = "RT" And OptRmk0.Checked = True Then
                    ' For CaseType RT with OptRmk0, the volume column carries HSCODE instead and
                    ' its A1 column is blank. The brand-line branches below do not apply this
                    ' rule.
                    FLD17 = ""
                    ' HSCODE is copied as read into the column that normally holds the formatted
                    ' volume.
                    FLD18 = Rs1.Fields("HSCODE").Value
                Else
                    'SPL項目2015/04/03
                    If OptKind2.Checked = True Then
                        ' OptKind2 leaves both volume columns blank.
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        ' The A1 column beside the volume is filled only when a volume value is
                        ' also to be printed or left blank by the zero test below.
                        FLD17 = Rs1.Fields("A1").Value
                        ' Zero volume prints blank. FRTCAC "2" keeps four decimals, otherwise two
                        ' are kept: 1.23456 gives "1.2346" or "1.23".
                        If Rs1.Fields("MEA").Value <> 0 Then
                            '2015/01/29
                            If FRTCAC = "2" Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                            Else
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            End If
                        Else
                            FLD18 = ""
                        End If
                    End If
                End If
                ' Order number. For ELLEVAN with MCSTM "R001", a non-blank CSREC2 takes priority
                ' over PIODNB. MCSTM is compared after trimming and upper-casing, so " r001 " also
                ' matches.
                If CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
                    If Not IsDBNull(Rs1.Fields("CSREC2").Value) And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                        FLD19 = Rs1.Fields("CSREC2").Value
                    Else
                        ' In this branch PIODNB is taken without a null check, so a null PIODNB is
                        ' assigned as read.
                        FLD19 = Rs1.Fields("PIODNB").Value
                    End If
                Else
                    ' Any PIODNB that is not null is taken, even when it is blank.
                    If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                        FLD19 = Rs1.Fields("PIODNB").Value
                    Else
                        FLD19 = ""
                    End If
                End If
            Else
                ' A multi-line record's first line prints no quantities, so all ten quantity
                ' fields are blanked together.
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
            End If
        End If

        ' BndLin = 0 means no brand lines, so every line after the first, up to TtlLin, is a
        ' description line.
        If BndLin = 0 Then

            ' With BndLin = 0 a call with xxi above TtlLin matches neither test and changes no
            ' field.
            If xxi > 1 And xxi <= TtlLin - BndLin Then

                '2013/04/13
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""

                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                '2016/02/10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        If PRTFORM = "SASOPK" Then
                            DESVAR1 = "SDES" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DESE" + Format(xxi, "##")
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If
                End If

                ' A null or blank description column leaves FLD9 to FLD19 as the previous call set
                ' them. Only FLD1 to FLD8 are cleared above.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Middle lines carry description text only.
                    If xxi < TtlLin Then
                        ' A middle description line blanks FLD10 to FLD19, so no quantity columns
                        ' print beside it.
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" + Mid(FLD9, 2, 29)
                        End If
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
                    Else
                        '===================
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" + Mid(FLD9, 2, 29)
                        End If
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            'UNIT2017/01/20
                            If PRTFORM = "MEXICOPK" Then
                                Call PkMexicoUnit()
                            Else
                                FLD12 = Rs1.Fields("UNIT").Value
                            End If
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

                        '2014/02/12
                        If CaseType = "RT" And OptRmk0.Checked = True Then
                            FLD17 = ""
                            FLD18 = Rs1.Fields("HSCODE").Value
                        Else
                            'SPL項目2015/04/03
                            If OptKind2.Checked = True Then
                                FLD17 = ""
                                FLD18 = ""
                            Else
                                FLD17 = Rs1.Fields("A1").Value
                                If Rs1.Fields("MEA").Value <> 0 Then
                                    '2015/01/29
                                    If FRTCAC = "2" Then
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                    Else
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                    End If
                                Else
                                    FLD18 = ""
                                End If
                            End If
                        End If

                        ' On the last line only CaseType is tested here, not MCSTM.
                        If CaseType = "ELLEVAN" Then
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

        Else

            If xxi > 1 And xxi <= TtlLin - BndLin Then

                '2013/04/13
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""

                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                '2016/02/10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        If PRTFORM = "SASOPK" Then
                            DESVAR1 = "SDES" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DESE" + Format(xxi, "##")
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If
                End If

                ' The rule from the BndLin = 0 branch holds here too. A null or blank description
                ' column leaves FLD9 to FLD19 from the previous call.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    FLD9 = Rs1.Fields(DESVAR1).Value
                    If Trim(Mid(FLD9, 1, 1)) = "=" Then
                        FLD9 = "-" + Mid(FLD9, 2, 29)
                    End If
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    ' Every description line on this path blanks the quantity fields, including
                    ' the line just before the brand lines.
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
                End If
            End If

            ' Brand lines are the last BndLin lines of the record. Their first eight fields are
            ' cleared in the same way as a description line's.
            If xxi > TtlLin - BndLin Then

                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""

                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                ' This is the first brand line. Its layout depends on whether one or two brand
                ' lines are in use. A BndLin above 2 matches neither test and leaves FLD9 to FLD19
                ' untouched here.
                If xxi = TtlLin - BndLin + 1 Then

                    ' One brand line: BRAND, MODELA, MODELB and YEA joined by single spaces, with
                    ' the quantities on the same line. Volume here follows OptKind2 only, and the
                    ' order number on this path is always PIODNB.
                    If BndLin = 1 Then

                        ' Each part is trimmed, but the single spaces between parts are always
                        ' added. A blank MODELB therefore leaves two spaces in a row between
                        ' MODELA and YEA.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value) + " " + Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" + Mid(FLD9, 2, 29)
                        End If
                        ' Quantities go on this line because it is the record's only brand line.
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            'UNIT2017/01/20
                            If PRTFORM = "MEXICOPK" Then
                                Call PkMexicoUnit()
                            Else
                                FLD12 = Rs1.Fields("UNIT").Value
                            End If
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

                        '2014/02/12
                        If OptKind2.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If Rs1.Fields("MEA").Value <> 0 Then
                                '2015/01/29
                                If FRTCAC = "2" Then
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                Else
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                End If
                            Else
                                FLD18 = ""
                            End If
                        End If
                        ' PIODNB is used here even for ELLEVAN. The other lines that carry the
                        ' order number may take CSREC2 instead.
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                            FLD19 = Rs1.Fields("PIODNB").Value
                        Else
                            FLD19 = ""
                        End If

                    End If

                    ' Two brand lines: the first holds BRAND and MODELA only, and the quantities
                    ' wait for the second.
                    If BndLin = 2 Then

                        ' Only BRAND and MODELA go on this line. MODELB and YEA wait for the
                        ' second brand line.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" + Mid(FLD9, 2, 29)
                        End If
                        ' All quantity fields are blanked here, so the first of two brand lines
                        ' prints text only.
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
                    End If

                End If

                ' With BndLin = 1 this index is TtlLin + 1. This block serves the second brand
                ' line: MODELB and YEA plus the quantities.
                If xxi = TtlLin - BndLin + 2 Then

                    ' This completes the brand text that the previous line started with BRAND and
                    ' MODELA. The same trimming and single-space joining apply.
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                    If Trim(Mid(FLD9, 1, 1)) = "=" Then
                        FLD9 = "-" + Mid(FLD9, 2, 29)
                    End If
                    FLD10 = Rs1.Fields("A1").Value
                    FLD11 = Rs1.Fields("SQ").Value
                    If OptDes2.Checked = True Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    Else
                        'UNIT2017/01/20
                        If PRTFORM = "MEXICOPK" Then
                            Call PkMexicoUnit()
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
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

                    '2014/02/12
                    If OptKind2.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        If Rs1.Fields("MEA").Value <> 0 Then
                            '2015/01/29
                            If FRTCAC = "2" Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                            Else
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            End If
                        Else
                            FLD18 = ""
                        End If
                    End If

                    ' As above, only CaseType is tested here, not MCSTM.
                    If CaseType = "ELLEVAN" Then
                        ' As on the last description line, a non-blank CSREC2 is preferred for
                        ' ELLEVAN without checking MCSTM.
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
