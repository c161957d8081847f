Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class ExpPkInvP
    Inherits Form

    ''' <summary>
    ''' Takes no parameters and returns nothing; all input comes from xxi, TtlLin, BndLin, Rs1,
    ''' ExpTableStru, ProSinMdl01 and the form's option buttons, and all output goes into form-level
    ''' fields. The first block runs only when xxi = 1, and the second block runs on every call. Any
    ''' field that a path does not assign keeps the value left by the previous call.
    ''' </summary>
    Sub ExcelPkFldKind2()
        '------------------------------------------------------ ':: 款號
        If xxi = 1 Then
            '------------------------------------------------------ ':: 箱件起迄(由─至)
            If Rs1.Fields("PK1").Value <> 0 Then
                ' OptOmk2 decides whether PKTL comes before or after the carton number. The
                ' "#####" pattern has no zero placeholder, so the number prints without padding:
                ' 12 shows as "12".
                If OptOmk2.Checked = True Then
                    FLD1 = Rs1.Fields("PKTL").Value
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' With PK1 at zero the start of the range is blank, but the closing carton below
                ' can still print if PK2 is non-zero.
                FLD1 = ""
                FLD2 = ""
            End If
            ' The closing carton and the "-" separator appear only when PK2 is non-zero and S2
            ' holds a value. For example, cartons 12 to 15 print as 12 - 15, and a single carton
            ' prints alone.
            If Rs1.Fields("PK2").Value <> 0 And Not IsDBNull(Rs1.Fields("S2").Value) Then
                ' FLD3 to FLD5 mirror FLD1 and FLD2 for the closing carton, using the same OptOmk2
                ' order of PKTL and number.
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
            ' A carton count is kept only for more than one carton. A count of 0 or 1 leaves
            ' SubCtn blank.
            If Rs1.Fields("CTN1").Value > 1 Then
                ' CTN1 is copied as is, so CTN1 = 3 gives 3 and CTN1 = 1 gives a blank.
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            '------------------------------------------------------ ':: 出貨批號
            If OptIndex1.Checked = True Then
                ' OptIndex1 picks CSREC as the lot number, and any other state picks RCN. The
                ' "#####" pattern shows no insignificant zeros, so 7 prints as "7" and a value of
                ' 0 prints as an empty string.
                FLD6 = Format(Rs1.Fields("CSREC").Value, "#####")
            Else
                FLD6 = Format(Rs1.Fields("RCN").Value, "#####")
            End If
            '------------------------------------------------------ ':: 批號
            If OptNbr21.Checked = True Then
                ' OptNbr21 suppresses both number columns. The empty values are not numeric, so
                ' the tagging below marks both as CHR.
                FLD7 = ""
                FLD8 = ""
            Else
                ' 2011/07/23---- GET B/C NUMBER 
                If OptNbr1.Checked = True Then
                    ' OptNbr1 to OptNbr5 choose a single number and blank FLD8. OptNbr6 to
                    ' OptNbr20 choose a pair, with the first named column in FLD7 and the second
                    ' in FLD8.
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
                    ' Pairs that start with CODENBR put CODENBR in the first column, ahead of NBR,
                    ' OURNBR, FCTYNBR or PINBR.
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
                    ' Pairs that start with CBCNBR put CBCNBR in the first column, ahead of NBR,
                    ' OURNBR, FCTYNBR or PINBR.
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
                Else 'OptNbr Default
                    ' Reached when none of OptNbr1 to OptNbr20 is checked. The SASOPK print form
                    ' reads SASONBR, and every other form reads CODENBR, always as a single
                    ' number.
                    If ExpTableStru.PRTFORM = "SASOPK" Then
                        FLD7 = Rs1.Fields("SASONBR").Value
                    Else
                        FLD7 = Rs1.Fields("CODENBR").Value
                    End If
                    FLD8 = ""
                End If
            End If
            ' Tags FLD7 by its leading zeros so the spreadsheet writer can tell, through Fld2Nbr,
            ' whether to treat the number as text. Longer zero runs are tested first because a
            ' shorter prefix would also match them. For example, "00012" fails the five-, four-
            ' and three-zero tests and becomes NUM2. A value that is not numeric (an empty string
            ' included) or that has no leading zero becomes CHR.
            If IsNumeric(FLD7) = True Then
                If Trim(Mid(FLD7, 1, 5)) = "00000" Then
                    ExpTableStru.Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD7, 1, 4)) = "0000" Then
                        ExpTableStru.Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD7, 1, 3)) = "000" Then
                            ExpTableStru.Fld2Nbr = "NUM3"
                        Else
                            ' For example, "0012" fails the five-, four- and three-zero tests,
                            ' matches "00", and becomes NUM2. "0" alone fails every longer test
                            ' and becomes NUM.
                            If Trim(Mid(FLD7, 1, 2)) = "00" Then
                                ExpTableStru.Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD7, 1, 1)) = "0" Then
                                    ExpTableStru.Fld2Nbr = "NUM"
                                Else
                                    ' A numeric value whose first character is not "0", such as
                                    ' "12345", becomes CHR just like non-numeric text.
                                    ExpTableStru.Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ExpTableStru.Fld2Nbr = "CHR"
            End If

            ' Same leading-zero tagging as FLD7, applied to FLD8 and stored in Fld3Nbr. When only
            ' one number is chosen, FLD8 is empty, which is not numeric, so it always ends up as
            ' CHR.
            If IsNumeric(FLD8) = True Then
                ' The chain is identical to the one for FLD7, so a pair choice such as OptNbr14
                ' can give different tags to the two columns. For example, NBR "0012" becomes NUM2
                ' while OURNBR "5001" becomes CHR.
                If Trim(Mid(FLD8, 1, 5)) = "00000" Then
                    ExpTableStru.Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD8, 1, 4)) = "0000" Then
                        ExpTableStru.Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD8, 1, 3)) = "000" Then
                            ExpTableStru.Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD8, 1, 2)) = "00" Then
                                ExpTableStru.Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD8, 1, 1)) = "0" Then
                                    ExpTableStru.Fld3Nbr = "NUM"
                                Else
                                    ExpTableStru.Fld3Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ExpTableStru.Fld3Nbr = "CHR"
            End If
            '------------------------------------------------------ ':: 說明1
            If OptDes0.Checked = True Then
                FLD9 = Rs1.Fields("DESP1").Value
            ElseIf OptDes1.Checked = True Then
                If ExpTableStru.PRTFORM = "SASOPK" Then
                    FLD9 = Rs1.Fields("SDES1").Value
                Else
                    FLD9 = Rs1.Fields("DESE1").Value
                End If
            ElseIf OptDes2.Checked = True Then
                FLD9 = Rs1.Fields("DESC1").Value
            Else
                FLD9 = Rs1.Fields("DES1").Value
            End If
            ' A description that starts with "=" is rewritten to start with "-" so the spreadsheet
            ' shows it as text. Only the very first character is tested, so a leading space skips
            ' this rewrite. The rest is cut to 29 characters, so "=ABC" becomes "-ABC" and the
            ' result never exceeds 30 characters.
            If Trim(Mid(FLD9, 1, 1)) = "=" Then
                ' Mid with a length of 29 keeps characters 2 to 30 of the original, so a
                ' 40-character value starting with "=" is cut to 30 characters. A value without a
                ' leading "=" is left at full length.
                FLD9 = "-" & Mid(FLD9, 2, 29)
            End If
            If TtlLin <= 1 Then
                '------------------------------------------------------ ':: 箱號
                FLD10 = Rs1.Fields("A1").Value
                '------------------------------------------------------ ':: 箱序號
                FLD11 = Rs1.Fields("SQ").Value
                '------------------------------------------------------ ':: 單位
                If OptDes2.Checked = True Then
                    ' OptDes2 selects both the DESC description columns and the CUNIT unit column,
                    ' so the description and unit come from matching column families.
                    FLD12 = Rs1.Fields("CUNIT").Value
                Else
                    ' The MEXICOPK form gets its unit from PkMexicoUnit instead of the UNIT field.
                    If ExpTableStru.PRTFORM = "MEXICOPK" Then
                        Call PkMexicoUnit()
                    Else
                        ' The UNIT column is used for every print form other than MEXICOPK when
                        ' OptDes2 is not checked.
                        FLD12 = Rs1.Fields("UNIT").Value
                    End If
                End If
                '------------------------------------------------------ ':: 件數
                FLD13 = Rs1.Fields("A1").Value
                '------------------------------------------------------ ':: 淨重
                If Rs1.Fields("NW").Value <> 0 Then
                    ' A zero weight prints as blank, not "0.00". For example, 12.5 prints as
                    ' "12.50".
                    FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                Else
                    FLD14 = ""
                End If
                '------------------------------------------------------ ':: 件數
                FLD15 = Rs1.Fields("A1").Value
                '------------------------------------------------------ ':: 毛重
                If Rs1.Fields("GW").Value <> 0 Then
                    ' Gross weight follows the same rule as net weight: 1234.5 prints as "1234.50"
                    ' and 0 prints as blank.
                    FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                Else
                    FLD16 = ""
                End If
                '------------------------------------------------------ ':: 尺寸
                If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                    '------------------------------------------------------ ':: 於客戶激活備註則件數與尺寸不印出
                    FLD17 = ""
                    ' For CaseType RT with OptRmk0 checked, the count column is blank, and the
                    ' measurement column carries HSCODE instead of a measurement.
                    FLD18 = Rs1.Fields("HSCODE").Value
                Else
                    If OptKind2.Checked = True Then
                        ' OptKind2 drops both the count and measurement columns, whatever MEA
                        ' holds.
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        ' FLD10, FLD13, FLD15 and FLD17 all come from A1, so the same figure
                        ' appears in each of those columns.
                        FLD17 = Rs1.Fields("A1").Value
                        If Rs1.Fields("MEA").Value <> 0 Then
                            ' Freight basis "2" prints the measurement to four decimals, so 0.1234
                            ' shows as "0.1234" instead of "0.12".
                            If ExpTableStru.FRTCAC = "2" Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                            Else '2014/12/27 調整
                                ' Any other freight basis rounds to two decimals, so 0.1234 prints
                                ' as "0.12" and 12.5 prints as "12.50".
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            End If
                        Else
                            FLD18 = ""
                        End If
                    End If
                End If
                '------------------------------------------------------ ':: BC 對應號碼
                If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                    ' Only ELLEVAN together with customer R001 prefers CSREC2 here. The customer
                    ' code is trimmed and upper-cased first, so " r001" matches. CSREC2 is used
                    ' when it is non-null and non-blank, and PIODNB otherwise.
                    If IsDBNull(Rs1.Fields("CSREC2").Value) = False And Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                        FLD19 = Rs1.Fields("CSREC2").Value
                    Else
                        FLD19 = Rs1.Fields("PIODNB").Value
                    End If
                Else
                    If IsDBNull(Rs1.Fields("PIODNB").Value) = False Then
                        ' In every other case FLD19 holds PIODNB, or a blank when PIODNB is null.
                        FLD19 = Rs1.Fields("PIODNB").Value
                    Else
                        FLD19 = ""
                    End If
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
            End If
        End If
        '------------------------------------------------------ ':: 說明
        If BndLin = 0 Then
            ' Without brand lines, TtlLin - BndLin equals TtlLin, so every line from 2 to the last
            ' is treated as an overflow description line.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                If OptDes0.Checked = True Then
                    ' The column name is built from the line number with no zero padding, so xxi =
                    ' 3 reads DESP3, not DESP03. The recordset must therefore have one such column
                    ' for every line up to TtlLin - BndLin.
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked = True Then
                    If ExpTableStru.PRTFORM = "SASOPK" Then
                        DESVAR1 = "SDES" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    End If
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If

                ' When this description column is null or blank, nothing from FLD9 to FLD19 is
                ' assigned. Those columns then keep whatever an earlier call left in them.
                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    If xxi < TtlLin Then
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
                        ' This is the entry's last line, so it repeats the quantity, weight and
                        ' measurement logic of the single-line case.
                        FLD9 = Rs1.Fields(DESVAR1).Value
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
                        End If
                        '------------------------------------------------------ ':: 箱號
                        FLD10 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 箱序號
                        FLD11 = Rs1.Fields("SQ").Value
                        '------------------------------------------------------ ':: 單位
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            If ExpTableStru.PRTFORM = "MEXICOPK" Then
                                Call PkMexicoUnit()
                            Else
                                FLD12 = Rs1.Fields("UNIT").Value
                            End If
                        End If
                        '------------------------------------------------------ ':: 件數
                        FLD13 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 淨重
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        '------------------------------------------------------ ':: 件數
                        FLD15 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 毛重
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        '------------------------------------------------------ ':: 尺寸
                        If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                            '------------------------------------------------------ ':: 於客戶激活備註則件數與尺寸不印出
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
                                    Else '2014/12/27 調整
                                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                    End If
                                Else
                                    FLD18 = ""
                                End If
                            End If
                        End If
                        ' 2011/08/04 ---- FILL REMARK : 對應銷售單號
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
            ' With brand lines, overflow ends at TtlLin - BndLin, and the lines after it carry
            ' brand and model text.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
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
                ElseIf OptDes1.Checked = True Then
                    If ExpTableStru.PRTFORM = "SASOPK" Then
                        DESVAR1 = "SDES" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    End If
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If
                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' FLD9 to FLD19 are assigned only when the numbered description column has
                    ' text. A blank column leaves those fields as the previous call set them.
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
            ' The brand lines are the last BndLin lines of the entry. FLD1 to FLD8 are blank on
            ' all of them.
            If xxi > (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' On the first brand line, with BndLin = 1, this is also the entry's last line, so
                ' it carries the full brand text together with the quantity data. With BndLin = 2,
                ' only BRAND and MODELA appear here, and the quantity data moves to the next line.
                If xxi = (TtlLin - BndLin) + 1 Then
                    '------------------------------------------------------ ':: 成份說明
                    If BndLin = 1 Then
                        ' Each part is trimmed and joined with single spaces, so an empty part
                        ' leaves a double space in the text.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
                        End If
                        '------------------------------------------------------ ':: 箱號
                        FLD10 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 箱序號
                        FLD11 = Rs1.Fields("SQ").Value
                        '------------------------------------------------------ ':: 單位
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            If ExpTableStru.PRTFORM = "MEXICOPK" Then
                                Call PkMexicoUnit()
                            Else
                                FLD12 = Rs1.Fields("UNIT").Value
                            End If
                        End If
                        '------------------------------------------------------ ':: 件數
                        FLD13 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 淨重
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        '------------------------------------------------------ ':: 件數
                        FLD15 = Rs1.Fields("A1").Value
                        '------------------------------------------------------ ':: 毛重
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        '------------------------------------------------------ ':: 尺寸
                        If OptKind2.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If Rs1.Fields("MEA").Value <> 0 Then
                                If ExpTableStru.FRTCAC = "2" Then
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                                Else '2014/12/27 調整
                                    FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                                End If
                            Else
                                FLD18 = ""
                            End If
                        End If

                        ' On this line the order-number column always comes from PIODNB, with no
                        ' CaseType test.
                        If IsDBNull(Rs1.Fields("PIODNB").Value) = False Then
                            ' FLD19 is PIODNB, or a blank when PIODNB is null, for every CaseType.
                            FLD19 = Rs1.Fields("PIODNB").Value
                        Else
                            FLD19 = ""
                        End If

                    End If
                    ' These two tests cover BndLin of 1 and 2, and each one sets FLD9 in its own
                    ' way on the first brand line.
                    If BndLin = 2 Then
                        ' With two brand lines, the first shows BRAND and MODELA, and MODELB and
                        ' YEA follow on the next line.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        If Trim(Mid(FLD9, 1, 1)) = "=" Then
                            FLD9 = "-" & Mid(FLD9, 2, 29)
                        End If
                        ' This line is not the last one when BndLin = 2, so the quantity columns
                        ' are blanked and filled on the following line.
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
                '------------------------------------------------------ ':: 成份說明
                If xxi = (TtlLin - BndLin) + 2 Then
                    ' MODELB and YEA are trimmed and joined with one space, so MODELB "GT" and YEA
                    ' "2015" give "GT 2015".
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                    If Trim(Mid(FLD9, 1, 1)) = "=" Then
                        FLD9 = "-" & Mid(FLD9, 2, 29)
                    End If
                    '------------------------------------------------------ ':: 箱號
                    FLD10 = Rs1.Fields("A1").Value
                    '------------------------------------------------------ ':: 箱序號
                    FLD11 = Rs1.Fields("SQ").Value
                    '------------------------------------------------------ ':: 單位
                    If OptDes2.Checked = True Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    Else
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            Call PkMexicoUnit()
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
                    End If
                    '------------------------------------------------------ ':: 件數
                    FLD13 = Rs1.Fields("A1").Value
                    '------------------------------------------------------ ':: 淨重
                    If Rs1.Fields("NW").Value <> 0 Then
                        FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                    Else
                        FLD14 = ""
                    End If
                    '------------------------------------------------------ ':: 件數
                    FLD15 = Rs1.Fields("A1").Value
                    '------------------------------------------------------ ':: 毛重
                    If Rs1.Fields("GW").Value <> 0 Then
                        FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                    Else
                        FLD16 = ""
                    End If
                    '------------------------------------------------------ ':: 尺寸
                    If OptKind2.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        If Rs1.Fields("MEA").Value <> 0 Then
                            If ExpTableStru.FRTCAC = "2" Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "##0.0000")
                            Else '2014/12/27 調整
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            End If
                        Else
                            FLD18 = ""
                        End If
                    End If
                    ' As on the overflow last line, any ELLEVAN case prefers a non-blank CSREC2
                    ' over PIODNB, and other cases use PIODNB or a blank when it is null.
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
