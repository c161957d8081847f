' Builds the cell values for one printed row of a packing list that is exported to a spreadsheet.
' It reads the current Rs1 record and the row number xxi within that record's TtlLin rows, where
' the last BndLin rows are brand rows. Row 1 gets the package numbers, record index, order numbers
' and first description, plus the figures when the record fits on one row. Later rows add
' description or brand text, and the figures move to the last description row or to a brand row.
' Option buttons on the form choose which record columns feed each cell. ExpTableStru and
' ProSinMdl01 supply form and case settings, and results stay in form-level fields FLD1 to FLD19,
' SubCtn, DESVAR1, Fld2Nbr and Fld3Nbr.
Imports System.Drawing.Printing
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Rs1 columns by name from whichever record is current. xxi, TtlLin and BndLin must
    ''' already hold this row's values, because every branch below is chosen from them. Rows after
    ''' the first do not reset every field, so what they yield depends on what the previous call
    ''' left behind.
    ''' </summary>
    Public Sub ExcelPkFldKind2()

        ' Only row 1 reads the package, index and order number columns. For later rows this block
        ' is skipped, and the branches further down clear FLD1 to FLD8 for the rows they handle.
        If xxi = 1 Then
            'PK fIELd1 and FIELD2
            If (Rs1.Fields("PK1").Value) <> 0 Then
                ' OptOmk2 sets the order within each pair. When checked, PKTL goes first and the
                ' number second; when unchecked, the number comes first. The same choice is made
                ' again for FLD4 and FLD5, so both pairs read the same way.
                If OptOmk2.Checked = True Then
                    FLD1 = Rs1.Fields("PKTL").Value
                    ' "#####" writes the digits without padding, so 12 gives "12".
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' A zero PK1 leaves both cells of the first pair empty, so no first package value
                ' is printed.
                FLD1 = ""
                FLD2 = ""
            End If
            'Pk field3 -FIELD5
            If (Rs1.Fields("PK2").Value) <> 0 And Not IsDBNull(Rs1.Fields("S2").Value) Then
                ' FLD3 is a dash between the first and second package values. It is set only when
                ' PK2 is non-zero and S2 is not null; otherwise FLD3 to FLD5 are all blank.
                ' Example: PK1 = 3 and PK2 = 7 with OptOmk2 unchecked give 3, PKTL, -, 7, PKTL
                ' across FLD1 to FLD5.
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

            'subctn
            If Rs1.Fields("CTN1").Value > 1 Then
                ' A CTN1 of 1 or less, including zero, leaves SubCtn empty. Only counts above one
                ' are shown.
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            'Fields6
            If OptIndex1.Checked = True Then
                ' Under "#####" a zero record number formats as an empty string.
                FLD6 = Format(Rs1.Fields("CSREC").Value, "#####")
            Else
                ' RCN is used whenever OptIndex1 is unchecked. It uses the same format, so a zero
                ' again gives an empty cell.
                FLD6 = Format(Rs1.Fields("RCN").Value, "#####")
            End If
            ' Each option picks a pair of order number columns. FLD8 stays empty for the
            ' single-number options.
            If OptNbr21.Checked = True Then
                ' The option tests run in order, and the first checked option wins. OptNbr21
                ' prints no order number at all. If none of OptNbr1 to OptNbr21 is checked, the
                ' final Else supplies a default.
                FLD7 = ""
                FLD8 = ""
            ElseIf OptNbr1.Checked = True Then
                FLD7 = Rs1.Fields("CBCNBR").Value
                FLD8 = ""
            ElseIf OptNbr2.Checked = True Then
                FLD7 = Rs1.Fields("NBR").Value
                FLD8 = ""
            ElseIf OptNbr3.Checked = True Then
                FLD7 = Rs1.Fields("OURNBR").Value
                FLD8 = ""
            ElseIf OptNbr4.Checked = True Then
                FLD7 = Rs1.Fields("FCTYNBR").Value
                FLD8 = ""
            ElseIf OptNbr5.Checked = True Then
                FLD7 = Rs1.Fields("PINBR").Value
                FLD8 = ""
            ElseIf OptNbr6.Checked = True Then
                ' From OptNbr6 through OptNbr20 both cells are filled, with FLD7 taking the first
                ' named column and FLD8 the second. For example, OptNbr14 gives NBR and then
                ' OURNBR.
                FLD7 = Rs1.Fields("CODENBR").Value
                FLD8 = Rs1.Fields("NBR").Value
            ElseIf OptNbr7.Checked = True Then
                FLD7 = Rs1.Fields("CODENBR").Value
                FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr8.Checked = True Then
                FLD7 = Rs1.Fields("CODENBR").Value
                FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr9.Checked = True Then
                FLD7 = Rs1.Fields("CODENBR").Value
                FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr10.Checked = True Then
                FLD7 = Rs1.Fields("CBCNBR").Value
                FLD8 = Rs1.Fields("NBR").Value
            ElseIf OptNbr11.Checked = True Then
                FLD7 = Rs1.Fields("CBCNBR").Value
                FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr12.Checked = True Then
                FLD7 = Rs1.Fields("CBCNBR").Value
                FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr13.Checked = True Then
                FLD7 = Rs1.Fields("CBCNBR").Value
                FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr14.Checked = True Then
                FLD7 = Rs1.Fields("NBR").Value
                FLD8 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr15.Checked = True Then
                FLD7 = Rs1.Fields("NBR").Value
                FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr16.Checked = True Then
                FLD7 = Rs1.Fields("NBR").Value
                FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr17.Checked = True Then
                FLD7 = Rs1.Fields("OURNBR").Value
                FLD8 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr18.Checked = True Then
                FLD7 = Rs1.Fields("OURNBR").Value
                FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr19.Checked = True Then
                FLD7 = Rs1.Fields("FCTYNBR").Value
                FLD8 = Rs1.Fields("PINBR").Value
            ElseIf OptNbr20.Checked = True Then
                FLD7 = Rs1.Fields("CODENBR").Value
                FLD8 = Rs1.Fields("CBCNBR").Value
            Else
                ' Default order number: SKPKSP forms use SASONBR and every other form uses
                ' CODENBR, with no second number.
                If ExpTableStru.PRTFORM = "SKPKSP" Then
                    FLD7 = Rs1.Fields("SASONBR").Value
                Else
                    FLD7 = Rs1.Fields("CODENBR").Value
                End If
                FLD8 = ""
            End If
            'Ordnbr
            If IsNumeric(FLD7) Then
                ' Fld2Nbr records the kind of FLD7 by its leading zeros, testing the longest run
                ' first so that a shorter test does not catch a longer run. Example: "00123" fails
                ' the five-, four- and three-character tests ("00123", "0012", "001"), then
                ' matches "00", giving NUM2. "0123" gives NUM. "123", an empty FLD7, or any value
                ' IsNumeric rejects, such as "A12", gives CHR.
                If Trim(Mid(FLD7, 1, 5)) = "00000" Then
                    ExpTableStru.Fld2Nbr = "NUM5"
                ElseIf Trim(Mid(FLD7, 1, 4)) = "0000" Then
                    ExpTableStru.Fld2Nbr = "NUM4"
                ElseIf Trim(Mid(FLD7, 1, 3)) = "000" Then
                    ExpTableStru.Fld2Nbr = "NUM5"
                ElseIf Trim(Mid(FLD7, 1, 2)) = "00" Then
                    ExpTableStru.Fld2Nbr = "NUM2"
                ElseIf Trim(Mid(FLD7, 1, 1)) = "0" Then
                    ExpTableStru.Fld2Nbr = "NUM"
                Else
                    ExpTableStru.Fld2Nbr = "CHR"
                End If
            Else
                ExpTableStru.Fld2Nbr = "CHR"
            End If
            'Order2
            If IsNumeric(FLD8) Then
                ' The same classification is applied to the second order number and stored in
                ' Fld3Nbr. Because FLD8 is set to an empty string for the single-number options,
                ' IsNumeric fails and those options give CHR here.
                If Trim(Mid(FLD8, 1, 5)) = "00000" Then
                    ExpTableStru.Fld3Nbr = "NUM5"
                ElseIf Trim(Mid(FLD8, 1, 4)) = "0000" Then
                    ExpTableStru.Fld3Nbr = "NUM4"
                ElseIf Trim(Mid(FLD8, 1, 3)) = "000" Then
                    ExpTableStru.Fld3Nbr = "NUM5"
                ElseIf Trim(Mid(FLD8, 1, 2)) = "00" Then
                    ExpTableStru.Fld3Nbr = "NUM2"
                ElseIf Trim(Mid(FLD8, 1, 1)) = "0" Then
                    ExpTableStru.Fld3Nbr = "NUM"
                Else
                    ExpTableStru.Fld3Nbr = "CHR"
                End If
            Else
                ExpTableStru.Fld3Nbr = "CHR"
            End If


            ' The description set chosen here also decides the DESVAR1 prefix for later rows. Row
            ' 1 therefore reads column 1 of the same set that rows 2, 3 and so on continue, for
            ' example DESP1, then DESP2 and DESP3. OptDes2 also switches the unit column to CUNIT
            ' below.
            If OptDes0.Checked = True Then
                FLD9 = Rs1.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then
                    If ExpTableStru.PRTFORM = "SKPKSP" Then
                        FLD9 = Rs1.Fields("SDES1").Value
                    Else
                        FLD9 = Rs1.Fields("DESE1").Value
                    End If
                Else
                    If OptDes2.Checked = True Then
                        FLD9 = Rs1.Fields("DESC1").Value
                    Else
                        FLD9 = Rs1.Fields("DES1").Value
                    End If
                End If
            End If
            ' A leading "=" becomes "-" so the spreadsheet does not read the description as a
            ' formula. Mid(FLD9, 2, 29) also caps the text at 30 characters, so "=ABC" gives
            ' "-ABC".
            If Trim(Mid(FLD9, 1, 1)) = "=" Then
                FLD9 = "-" & Mid(FLD9, 2, 29)
            End If
            'Pack/Mexico
            If TtlLin <= 1 Then
                ' A TtlLin of 1 or less means the record has a single row, so quantity, unit,
                ' weights, measurement and reference all go on this row. The same A1 value fills
                ' FLD10, FLD13, FLD15 and FLD17, one beside each figure.
                FLD10 = Rs1.Fields("A1").Value
                FLD11 = Rs1.Fields("SQ").Value

                If OptDes2.Checked = True Then
                    FLD12 = Rs1.Fields("CUNIT").Value
                Else
                    ' On MEXICOPK forms FLD12 is not assigned here; PkMexicoUnit is called
                    ' instead.
                    If ExpTableStru.PRTFORM = "MEXICOPK" Then
                        PkMexicoUnit()
                    Else
                        FLD12 = Rs1.Fields("UNIT").Value
                    End If
                End If
                FLD13 = Rs1.Fields("A1").Value
                ' A zero net weight is left blank rather than printed as 0.00. "###0.00" turns
                ' 12.5 into "12.50" and 0.5 into "0.50".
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
                ' For RT cases with OptRmk0, the measurement column shows HSCODE and its A1 column
                ' is blank.
                If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                    FLD17 = ""
                    FLD18 = Rs1.Fields("HSCODE").Value
                Else
                    ' OptKind2 blanks both measurement columns.
                    If OptKind2.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        ' A zero MEA leaves the measurement cell blank, in the same way as a zero
                        ' weight.
                        If Rs1.Fields("MEA").Value <> 0 Then
                            ' With FRTCAC "2" the measurement keeps four decimals, so 1.23456
                            ' gives "1.2346". Otherwise it keeps two and gives "1.23".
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
                ' Only ELLEVAN cases for customer R001 prefer a non-blank CSREC2 over PIODNB as
                ' the reference. A null PIODNB gives an empty reference.
                If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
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
            Else
                ' A record spread over several rows prints no figures on row 1. A later
                ' description row or brand row fills them in.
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
        ' BndLin counts the brand rows at the end of the record's TtlLin rows, and zero means the
        ' record has description rows only. Example: TtlLin = 3 and BndLin = 0 give row 1 from the
        ' block above, row 2 as description only, and row 3 as description plus figures.
        If BndLin = 0 Then
            ' Without brand lines, every line from 2 to TtlLin is a description continuation. The
            ' package and order number columns stay blank so they print only once.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' DESVAR1 names this row's description column, using the set chosen for row 1 with
                ' the row number as suffix. Format(xxi, "##") gives "2" for 2 and "12" for 12, so
                ' OptDes0 on row 2 reads DESP2. A column name Rs1 does not have makes the Fields
                ' lookup fail.
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        If ExpTableStru.PRTFORM = "SKPKSP" Then
                            DESVAR1 = "SDES" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DESE" & Format(xxi, "##")
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' If this line's description column is null or blank, FLD9 through FLD19 are not
                ' assigned here and keep whatever they held before.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Only the last line (xxi = TtlLin) carries quantity, unit, weights,
                    ' measurement and reference. Earlier continuation lines show the description
                    ' alone.
                    If (xxi < TtlLin) Then
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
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
                        ' The figures on this last row follow the same rules as a single-row
                        ' record. Those rules are written out again here, on row 1 and in the
                        ' brand row blocks, so the copies agree only if each one is changed.
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
                        End If
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            If ExpTableStru.PRTFORM = "MEXICOPK" Then
                                PkMexicoUnit()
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
                        If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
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
                        ' On this line the CSREC2 preference applies to every ELLEVAN case, not
                        ' only customer R001.
                        If ProSinMdl01.CaseType = "ELLEVAN" Then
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
            ' With brand lines, continuation lines run from 2 to TtlLin - BndLin. The brand lines
            ' after them are handled below.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                ' As in the branch above, the package and order number cells are cleared on every
                ' continuation row, before and regardless of the blank-description check.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        If ExpTableStru.PRTFORM = "SKPKSP" Then
                            DESVAR1 = "SDES" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DESE" & Format(xxi, "##")
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' With brand rows present, no continuation row carries figures, not even the
                    ' last one, because the figures move to a brand row. A null or blank
                    ' description skips this block, so FLD9 to FLD19 keep the previous row's
                    ' values.
                    FLD9 = Rs1.Fields(DESVAR1).Value
                    If Trim(Mid(FLD9, 1, 1)) = "=" Then
                        FLD9 = "-" & Mid(FLD9, 2, 29)
                    End If
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""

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
            ' Rows past TtlLin - BndLin are brand rows. Example: TtlLin = 5 and BndLin = 2 give
            ' rows 2 and 3 as description, row 4 as BRAND and MODELA, and row 5 as MODELB, YEA and
            ' the figures. This test does not exclude row 1, so when TtlLin equals BndLin, row 1
            ' is also taken as the first brand row and its cells filled above are replaced.
            If xxi > (TtlLin - BndLin) Then
                ' Each brand row clears the package and order cells. Only a BndLin of 1 or 2 gets
                ' text on the first brand row; for other counts, FLD9 to FLD19 keep their previous
                ' values there. Rows beyond the second brand row get nothing but these cleared
                ' cells.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' FLD9 is the first brand line's text. The leading "=" rule and the 30-character
                ' cap apply to it as to descriptions.
                If xxi = (TtlLin - BndLin) + 1 Then
                    ' With one brand line, brand, both models and year share a single line, and
                    ' that line carries the quantities.
                    If BndLin = 1 Then
                        ' Each part is trimmed and then joined with single spaces, so a blank part
                        ' leaves two spaces between its neighbours. Example: BRAND "AB ", MODELA
                        ' "C1", MODELB "" and YEA "X" give "AB C1  X".
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
                        End If
                        ' As the only brand row, this row carries the figures, using the same A1
                        ' and unit-column rules as row 1.
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Rs1.Fields("SQ").Value

                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            If ExpTableStru.PRTFORM = "MEXICOPK" Then
                                PkMexicoUnit()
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
                        ' On brand lines OptKind2 still blanks the measurement, but the RT/HSCODE
                        ' rule does not apply.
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
                        ' The single brand line takes its reference from PIODNB only, whatever the
                        ' case type.
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                            FLD19 = Rs1.Fields("PIODNB").Value
                        Else
                            FLD19 = ""
                        End If
                    End If
                    ' With two brand lines, the first shows BRAND and MODELA only. Quantities wait
                    ' for the second.
                    If BndLin = 2 Then
                        ' FLD10 to FLD19 are blanked so that this first of two brand rows shows
                        ' text only.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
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
                    End If
                End If
                ' This is the second brand line. It is reached only when the line number is two
                ' past TtlLin - BndLin.
                If xxi = (TtlLin - BndLin) + 2 Then
                    ' This block runs for any BndLin of 2 or more, not only 2, and carries the
                    ' figures. It joins MODELB and YEA, the parts left off the first brand row.
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                    If Trim(Mid(FLD9, 1, 1)) = "=" Then
                        FLD9 = "-" & Mid(FLD9, 2, 29)
                    End If
                    FLD10 = Rs1.Fields("A1").Value
                    FLD11 = Rs1.Fields("SQ").Value

                    If OptDes2.Checked = True Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    Else
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            PkMexicoUnit()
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
                    ' As on the last description line, ELLEVAN cases prefer a non-blank CSREC2 as
                    ' the reference.
                    If ProSinMdl01.CaseType = "ELLEVAN" Then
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
