' Builds an order sheet without item pictures for one factory code, as an Excel workbook under
' C:\EXCEL-ODR\<PINO>. Odrp first reads the Rs8 record keyed by ExpTableStru.MFA for the name and
' address lines. It then makes two passes over the matching Rs1 rows: a measuring pass that
' shrinks the font until every column fits the page width and totals TAMT, and a writing pass that
' lays rows out page by page through the title routines and FldKind. OdrP2 or OdrP2Eng then
' appends totals, marks, terms and a sign image through OdrP2Line, sharing RowTrn, PAGEREST, Pag,
' SignHeight and MTIT with the body. The workbook is saved as XLSX or XLS according to ExcelVer,
' and Excel is quit.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export. Rs1 must be ordered by its FCTY index so that all rows of
    ''' ExpTableStru.MFA are contiguous, because both passes stop at the first row that carries
    ''' another factory code.
    ''' </summary>
    Sub Odrp()
        ' f indexes the ten brand description slots in the writing pass. e is reused as the field
        ' index, then the description index, then the line counter of each record in the writing
        ' pass.
        Dim f As Double
        Dim e As Double
        ' Sizes the form from the ScrRate and ScrRate2 factors before work starts; every close
        ' path later sets a 6900-tall size instead.
        Me.Top = ScrRate * 0
        Me.Left = 0
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2

        OurNameChk()

        ' Requery refreshes Rs8 before the lookup. Seek needs Index to be set first, and EOF after
        ' Seek means no record has this code.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            ' English output joins both name fields with the phone number, and puts the fax on the
            ' second address line. Other output keeps the first name field only and gives phone
            ' and fax a line of their own.
            If PrintLang = "EN" Then
                ExpTableStru.CSTMNAME = Trim(Rs8.Fields("NAME").Value) & Trim(Rs8.Fields("NAME2").Value) & " (TEL:" & Trim(Rs8.Fields("TEL1").Value) & ")"
                ExpTableStru.MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                ExpTableStru.MADDB = Rs8.Fields("ADD3").Value & Trim(Rs8.Fields("ADD4").Value) & " " & "(FAX:" & Trim(Rs8.Fields("FAX1").Value) & ")"
            Else
                ExpTableStru.CSTMNAME = Trim(Rs8.Fields("NAME").Value)
                ExpTableStru.MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                ExpTableStru.MADDB = "TEL: " & Trim(Rs8.Fields("TEL1").Value) & "   FAX: " & Trim(Rs8.Fields("FAX1").Value)

                ' On the non-English path a blank CSTDLR or CFTCBM gets a default chosen by
                ' Version, so a later run finds the field already set.
                If Trim(Rs8.Fields("CSTDLR").Value) = "" Then
                    If (Version = "CN") Then
                        Rs8.Fields("CSTDLR").Value = "RMB"
                    Else
                        Rs8.Fields("CSTDLR").Value = "NT$"
                    End If
                End If


                If Trim(Rs8.Fields("CFTCBM").Value) = "" Then
                    If (Version = "CN") Then
                        Rs8.Fields("CFTCBM").Value = "2"
                    Else
                        Rs8.Fields("CFTCBM").Value = "1"
                    End If
                End If
                ' Update writes the defaults back to the table. It runs on every non-English
                ' lookup, even when nothing was blank.
                Rs8.Update()


            End If
        Else
            ' With no matching record, the name and the first address line become 60 spaces and
            ' the second address line is empty, so the title routines still receive strings.
            ExpTableStru.CSTMNAME = Space(60)
            ExpTableStru.MADDA = Space(60)
            ExpTableStru.MADDB = ""
        End If


        ' Dir returns an empty string when nothing matches the per-PINO folder, and the folder is
        ' then created.
        If Trim(Dir("C:\EXCEL-ODR\" & ExpTableStru.PINO, FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-ODR\" & ExpTableStru.PINO)
        End If


        ' When no Rs1 row has this factory code, nothing below runs and no Excel instance is
        ' started.
        Rs1.Requery()
        Rs1.Index = "FCTY"
        Rs1.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)

        If Not Rs1.EOF Then
            ' ExcelVer above 10 selects .XLSX and any other value selects .XLS. Any old file of
            ' the chosen kind is deleted so that the later SaveAs writes a fresh file under the
            ' same name.
            If ExcelVer > 10 Then
                If Trim(Dir("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLSX", FileAttribute.Normal)) <> "" Then
                    Kill("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLSX")
                End If
            Else
                If Trim(Dir("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLS", FileAttribute.Normal)) <> "" Then
                    Kill("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLS")
                End If
            End If
            ' QtyAll0 starts as Y and turns N as soon as any row has a positive QTY; a workbook is
            ' built only in that case.
            QtyAll0 = "Y"


            ' Fitting starts at 12 points. FONTSZ shrinks in half-point steps, while FONTSZ2 stays
            ' at 12 and is used for the brand description rows.
            FONTNME = "TIMES NEW ROMAN"
            FONTSZ = 12
            FONTSZ2 = 12
            DifLen = 0


            ' Fitting loop: each pass remeasures every row at the current FONTSZ, and DifLen is
            ' the spare width left over. The loop ends only when DifLen is at least 40 and
            ' splitting it into 6 or 7 shares gives an EaMLen of at least 20, which means at least
            ' 120 or 140 spare units. Otherwise the font drops by 0.5, and DifLen is kept below 15
            ' so that another pass runs.
            Do While DifLen < 15
                ' XFont is rebuilt from FONTSZ on every pass, so all measurements of a pass use
                ' the same size. All width maxima are then zeroed so they reflect only this size.
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FldLen1 = 0
                FldLen2 = 0
                FldLen3 = 0
                FldLen4 = 0
                FldLen5 = 0
                FldLen6 = 0
                FldLen7 = 0
                FldLen8 = 0
                FldLen9 = 0
                FldChr1 = 0
                FldChr5 = 0
                FldChr7 = 0
                FldChr8 = 0

                ' LENPCNT widens measurements at the larger sizes. 12 points gives 12/9 ≈ 1.333
                ' and 10.5 points gives ≈ 1.167; 9 points and below use 1.
                If FONTSZ <= 12 And FONTSZ > 9 Then
                    LENPCNT = FONTSZ / 9 * 1
                Else
                    LENPCNT = 1
                End If

                ' TAMT is rebuilt on each pass, and the last pass leaves the final total. The font
                ' size does not change its value because it comes from formatted numbers, not from
                ' widths.
                TAMT = 0

                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                ' Walks the rows in FCTY order. The first row of another factory jumps past the
                ' end with MoveLast followed by MoveNext, which sets EOF and ends the loop.
                Do While Not Rs1.EOF
                    If Rs1.Fields("FCTY").Value = ExpTableStru.MFA Then
                        ' Nulls are replaced in the recordset itself so that the later Trim,
                        ' Format and arithmetic never meet DBNull. Type 202 (ADO adVarWChar) gets
                        ' an empty string and every other type gets 0.
                        For e = 0 To (Rs1.Fields.Count - 1)
                            If IsDBNull(Rs1.Fields(e).Value) Then
                                If Rs1.Fields(e).Type = 202 Then
                                    Rs1.Fields(e).Value = ""
                                Else
                                    Rs1.Fields(e).Value = 0
                                End If
                            End If
                        Next e

                        ' A single row with a positive QTY is enough to allow the workbook. Rows
                        ' with QTY of 0 still count toward the widths.
                        If Rs1.Fields("QTY").Value > 0 Then
                            QtyAll0 = "N"
                        End If

                        ' Column A width comes from the record number text plus a period,
                        ' measured, scaled by 15 and given a 1.3 margin. OptIndex1 selects CSREC,
                        ' otherwise ITMREC is used.
                        If OptIndex1.Checked = True Then
                            Text61.Text = Val(g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 * 1.3)
                        Else
                            Text61.Text = Val(g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * 1.3)
                        End If
                        If Val(Text61.Text) > FldLen1 Then
                            FldLen1 = Val(Text61.Text)
                        End If

                        ' The OptNbr options fill column B (FldLen2). OptNbr4 through OptNbr9 also
                        ' measure a second number for column C (FldLen3). OptNbr10 zeroes both
                        ' widths, and OptNbr0 to OptNbr3 keep FldLen3 at 0.
                        If OptNbr10.Checked = True Then
                            FldLen2 = 0
                            FldLen3 = 0
                        End If
                        If OptNbr0.Checked = True Then
                            ' Each width is kept as the running maximum over all rows of the
                            ' factory. The Text6x boxes hold the measured values only as a scratch
                            ' space for the comparison.
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            FldLen3 = 0
                        End If
                        If OptNbr1.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            FldLen3 = 0
                        End If
                        If OptNbr2.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("OURNBR").Value & ".", XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            FldLen3 = 0
                        End If
                        If OptNbr3.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            FldLen3 = 0
                        End If
                        If OptNbr4.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            ' The second-number column repeats the same MeasureString × 15 ×
                            ' LENPCNT scaling as column B.
                            Text63.Text = Val(g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width) * 15 * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        If OptNbr5.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            Text63.Text = Val(g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        If OptNbr6.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            Text63.Text = Val(g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15 * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        If OptNbr7.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            Text63.Text = Val(g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        If OptNbr8.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            Text63.Text = Val(g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15 * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        If OptNbr9.Checked = True Then
                            Text62.Text = Val(g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15) * LENPCNT
                            If Val(Text62.Text) > FldLen2 Then
                                FldLen2 = Val(Text62.Text)
                            End If

                            Text63.Text = Val(g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15 * LENPCNT
                            If Val(Text63.Text) > FldLen3 Then
                                FldLen3 = Val(Text63.Text)
                            End If
                        End If
                        ' Description width FldLen4 is the widest of the ten fields DESP1..DESP10
                        ' when OptDes1 is on, otherwise DES1..DES10. Format(e, "##") yields 1 to
                        ' 10 with no padding.
                        For e = 1 To 10
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(e, "##")
                            Else
                                DESVAR1 = "DES" & Format(e, "##")
                            End If
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                                Text64.Text = Val(g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15) * LENPCNT
                            Else
                                Text64.Text = 0
                            End If
                            If Val(Text64.Text) > FldLen4 Then
                                FldLen4 = Val(Text64.Text)
                            End If
                        Next e
                        ' With brand printing on, the joined brand, model and year text sets
                        ' FldLen4 when it is wider than the current FldLen4 and under 3600 (BndLin
                        ' 1). Wider text is measured as two halves, brand+MODELA and MODELB+YEA,
                        ' and the wider half sets FldLen4 (BndLin 2). Example: a full width of
                        ' 4000 with halves of 2100 and 1900 raises FldLen4 to at least 2100.
                        If OptBnd1.Checked = True Then
                            If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                Text64.Text = Val(g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15) * LENPCNT
                                Text610.Text = Val(g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15) * LENPCNT
                                Text611.Text = Val(g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15) * LENPCNT
                            Else
                                Text64.Text = 0
                                Text610.Text = 0
                                Text611.Text = 0
                            End If

                            If Val(Text64.Text) > FldLen4 Then
                                If Val(Text64.Text) < 3600 Then
                                    FldLen4 = Val(Text64.Text)
                                    BndLin = 1
                                Else
                                    BndLin = 2

                                    If Val(Text610.Text) > FldLen4 Then
                                        FldLen4 = Val(Text610.Text)
                                    End If
                                    If Val(Text611.Text) > FldLen4 Then
                                        FldLen4 = Val(Text611.Text)
                                    End If
                                End If
                            End If
                        Else
                            BndLin = 0
                        End If

                        ' The quantity and price columns each get 30 extra units beyond the
                        ' measured text.
                        Text65.Text = (g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15) * LENPCNT + 30
                        If Val(Text65.Text) > FldLen5 Then
                            FldLen5 = Val(Text65.Text)
                        End If
                        ' Unit width is measured as stored, without a margin.
                        Text66.Text = (g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15) * LENPCNT
                        If Val(Text66.Text) > FldLen6 Then
                            FldLen6 = Val(Text66.Text)
                        End If
                        ' Cost is formatted to the decimals chosen by OptDci0, 1, 3 or 4 (two by
                        ' default). TAMT adds that rounded price times the quantity: QTY when
                        ' OptQty1 is on, otherwise QTY less TSHQTY. Example: CST 1.234 with two
                        ' decimals and a quantity of 10 adds 1.23 × 10 = 12.3.
                        If OptQty1.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                                        Else
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Same decimal choices as above, but every product uses the quantity
                            ' remaining after TSHQTY.
                            If OptDci0.Checked = True Then
                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                        Else
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Column H keeps the widest formatted price across all rows.
                        If Val(Text67.Text) > FldLen7 Then
                            FldLen7 = Val(Text67.Text)
                        End If
                        ' The amount column measures the unrounded QTY × CST with thousands
                        ' separators and gives it a 1.15 margin.
                        Text68.Text = (g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, "#,###,##0.00"), XFont).Width * 15) * LENPCNT * 1.15
                        If Val(Text68.Text) > FldLen8 Then
                            FldLen8 = Val(Text68.Text)
                        End If
                        Text69.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15 * LENPCNT
                        If Val(Text69.Text) > FldLen9 Then
                            FldLen9 = Val(Text69.Text)
                        End If
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop

                ' Sum of all column widths, compared with a usable width of 11000 for Version CN
                ' and 11740 otherwise, each less 40. Example: CN with TtlWidth 10000 gives DifLen
                ' 960.
                TtlWidth = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8) + FldLen9 * 2

                If Version = "CN" Then
                    DifLen = 11000 - TtlWidth - 40
                Else
                    DifLen = 11740 - TtlWidth - 40
                End If
                ' Spare width is shared out as one full share each for columns A, B and D, plus C
                ' when a second number is shown, and a half share each for E through J. That makes
                ' 6 or 7 shares. Example: DifLen 960 with a second number gives EaMLen =
                ' Int(960/7) = 137.
                If DifLen >= 40 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                    ' Too little spare per share: the font shrinks, and DifLen 14 forces another
                    ' pass.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                        DifLen = 14
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    ' Spare below 40, or overflow: another pass runs at half a point less, and at
                    ' 8 points or below FONTNME becomes SMALL FONTS.
                    DifLen = 0
                    If FONTSZ <= 8 Then
                        FONTNME = "SMALL FONTS"
                    End If
                    FONTSZ = FONTSZ - 0.5
                End If
            Loop

            ' Nothing is built when every row has QTY of zero or less.
            If QtyAll0 = "N" Then
                ' Twip-like widths become Excel column widths by dividing by 129.17118. Example:
                ' FldLen1 1000 with EaMLen 137 gives (1000 + 137) / 129.17118 ≈ 8.80 for column A.
                FldChr1 = (FldLen1 + EaMLen) / 129.17118
                FldChr2 = (FldLen2 + EaMLen) / 129.17118
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    ' Column C receives a width only when a second number is shown; otherwise its
                    ' width is 0.
                    FldChr3 = (FldLen3 + EaMLen) / 129.17118
                Else
                    FldChr3 = 0
                End If
                FldChr4 = (FldLen4 + EaMLen) / 129.17118
                ' Columns E through J get half a share each, matching the share count used when
                ' EaMLen was derived.
                FldChr5 = (FldLen5 + (EaMLen / 2)) / 129.17118
                FldChr6 = (FldLen6 + (EaMLen / 2)) / 129.17118
                FldChr7 = (FldLen9 + (EaMLen / 2)) / 129.17118
                FldChr8 = (FldLen7 + (EaMLen / 2)) / 129.17118
                If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRBIG" Then
                    FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
                    FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
                Else
                    FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
                    FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
                End If

                ' PAGEHIGH is the printable height per page, and LINH is the height of one body
                ' line. PAGEREST counts down from PAGEHIGH as rows are written and is refilled at
                ' each page break.
                If Version = "CN" Then
                    PAGEHIGH = 734.855
                Else
                    PAGEHIGH = 805
                End If

                LINH = 16.5
                PAGEREST = PAGEHIGH

                ' SignHeight accumulates a full PAGEHIGH for each page break, plus the height of
                ' every brand description row.
                SignHeight = 0


                ' Starts a new Excel instance and workbook and uses only the first sheet.
                ' Gridlines are hidden, and columns A to J take the fitted widths.
                oXL = New Excel.Application
                oBook = oXL.Workbooks.Add
                oSheet = oBook.Worksheets(1)

                oXL.Application.ActiveWindow.DisplayGridlines = False
                oSheet.Range("A1").ColumnWidth = FldChr1
                oSheet.Range("B1").ColumnWidth = FldChr2
                oSheet.Range("C1").ColumnWidth = FldChr3

                oSheet.Range("D1").ColumnWidth = FldChr4
                oSheet.Range("E1").ColumnWidth = FldChr5
                oSheet.Range("F1").ColumnWidth = FldChr6
                oSheet.Range("G1").ColumnWidth = FldChr7
                oSheet.Range("H1").ColumnWidth = FldChr8
                oSheet.Range("I1").ColumnWidth = FldChr9
                oSheet.Range("J1").ColumnWidth = FldChr10

                ' EE1 keeps the final TAMT from the measuring pass.
                EE1 = TAMT


                ' If FSTPRT already holds STOP, no rows are written; the form closes and EXPALL is
                ' shown instead.
                If FSTPRT <> "STOP" Then

                    ' Writing-pass state: RowTrn is the last sheet row written and Pag is the page
                    ' number. NowRec stays 1 until the first brand block is loaded. Rect at 1
                    ' routes the next printable row to the header branch.
                    RowTrn = 0
                    Rect = 1
                    DD = 1
                    Pag = 1

                    ' e starts at 1 so that xxi is 1 for the first row written by the header
                    ' branch.
                    e = 1
                    NowRec = 1


                    ' The Rs1 cursor is reset to the first row of the factory for the writing
                    ' pass.
                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                    Rs1.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    ' OldBigC is seeded from the first row so that brand changes can be detected.
                    OldBigC = Rs1.Fields("BRAND").Value
                    Do While Not Rs1.EOF
                        TtlLin = 1
                        If Rs1.Fields("FCTY").Value = ExpTableStru.MFA Then
                            ' The window title shows progress in Chinese: the factory code, the
                            ' folder, the record count, the current counter and the file name with
                            ' the extension that ExcelVer selects.
                            If Val(ExcelVer) < 10 Then
                                Text = "轉換工廠  " & ExpTableStru.MFA & "到 C:\EXCEL-ODR\" & ExpTableStru.PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & ExpTableStru.MFA & ".XLS"
                            Else
                                Text = "轉換工廠  " & ExpTableStru.MFA & "到 C:\EXCEL-ODR\" & ExpTableStru.PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & ExpTableStru.MFA & ".XLSX"
                            End If
                            ' PrintQty decides whether a row prints at all. Rows with zero or
                            ' negative quantity are skipped, and the header and page state stay
                            ' unchanged.
                            If OptQty1.Checked = True Then
                                PrintQty = Rs1.Fields("QTY").Value
                            Else
                                PrintQty = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                            End If
                            If PrintQty > 0 Then
                                ' ODRBIG form only: brand descriptions DESEN1..DESEN10 from Rs9
                                ' are loaded for the first branded row and again whenever BRAND
                                ' changes. A row with the same brand as the last load, an
                                ' unbranded row, or any other form clears the list, so the block
                                ' prints once at the start of each brand run. BIGLIN counts the
                                ' non-blank entries loaded.
                                If ExpTableStru.PRTFORM = "ODRBIG" Then
                                    BigC = Rs1.Fields("BRAND").Value
                                    If Trim(BigC) <> "" Then
                                        If NowRec = 1 Then
                                            Rs9.Requery()
                                            Rs9.Index = "CODE"
                                            Rs9.Seek(BigC, SeekEnum.adSeekFirstEQ)
                                            ' A brand code that is missing from Rs9 gives an empty
                                            ' list and BIGLIN 0, so no brand rows print.
                                            If Not Rs9.EOF Then
                                                ExpBrarorexA.BIGLIN = 0
                                                For f = 1 To 10
                                                    ExpBrarorexA.BIGDESVAR = "DESEN" & Format(f, "##")
                                                    If Not IsDBNull(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) AndAlso Trim(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) <> "" Then
                                                        ExpBrarorexA.BIGDES(f) = Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value
                                                        ExpBrarorexA.BIGLIN = ExpBrarorexA.BIGLIN + 1
                                                    End If
                                                Next f
                                            Else
                                                For f = 1 To 10
                                                    ExpBrarorexA.BIGDES(f) = ""
                                                Next f
                                                ExpBrarorexA.BIGLIN = 0
                                            End If
                                            ' NowRec becomes 2 after the first load, so later rows
                                            ' compare against OldBigC instead of loading
                                            ' unconditionally.
                                            OldBigC = Rs1.Fields("BRAND").Value
                                            NowRec = NowRec + 1
                                        Else
                                            ' Trim on both sides means brand codes that differ
                                            ' only in surrounding spaces count as the same brand.
                                            If Trim(OldBigC) <> Trim(BigC) Then
                                                Rs9.Requery()
                                                Rs9.Index = "CODE"
                                                Rs9.Seek(BigC, SeekEnum.adSeekFirstEQ)
                                                If Not Rs9.EOF Then
                                                    ExpBrarorexA.BIGLIN = 0
                                                    For f = 1 To 10
                                                        ExpBrarorexA.BIGDESVAR = "DESEN" & Format(f, "##")
                                                        If Not IsDBNull(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) AndAlso Trim(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) <> "" Then
                                                            ExpBrarorexA.BIGDES(f) = Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value
                                                            ExpBrarorexA.BIGLIN = ExpBrarorexA.BIGLIN + 1
                                                        End If
                                                    Next f
                                                Else
                                                    For f = 1 To 10
                                                        ExpBrarorexA.BIGDES(f) = ""
                                                    Next f
                                                    ExpBrarorexA.BIGLIN = 0
                                                End If
                                                OldBigC = Rs1.Fields("BRAND").Value
                                            Else
                                                For f = 1 To 10
                                                    ExpBrarorexA.BIGDES(f) = ""
                                                Next f
                                                ExpBrarorexA.BIGLIN = 0
                                            End If
                                        End If
                                    Else
                                        For f = 1 To 10
                                            ExpBrarorexA.BIGDES(f) = ""
                                        Next f
                                        ExpBrarorexA.BIGLIN = 0
                                    End If


                                Else
                                    For f = 1 To 10
                                        ExpBrarorexA.BIGDES(f) = ""
                                    Next f
                                    ExpBrarorexA.BIGLIN = 0
                                End If
                                ' TtlLin starts at 1 for the first description line and gains one
                                ' for each non-blank description field 2 to 10.
                                For f = 1 To 10
                                    If OptDes1.Checked = True Then
                                        DESVAR1 = "DESP" & Format(f, "##")
                                    Else
                                        DESVAR1 = "DES" & Format(f, "##")
                                    End If
                                    If f > 1 Then
                                        If Not IsDBNull(Rs1.Fields(DESVAR1)) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                            TtlLin = TtlLin + 1
                                        End If
                                    End If
                                Next f
                                ' ODRBIG unchecks the brand option on the form itself, so it stays
                                ' off for the following rows.
                                If ExpTableStru.PRTFORM = "ODRBIG" Then
                                    OptBnd1.Checked = False
                                End If

                                ' In this pass the full brand text width, without LENPCNT, is
                                ' compared with the fitted FldLen4: narrower means one line,
                                ' otherwise two.
                                If OptBnd1.Checked = True Then
                                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                        Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                        Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                                        Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                    Else
                                        Text64.Text = 0
                                        Text610.Text = 0
                                        Text611.Text = 0

                                    End If

                                    ' A zero width, from a null BRAND, adds no brand line.
                                    If Val(Text64.Text) > 0 Then
                                        If Val(Text64.Text) < FldLen4 Then
                                            BndLin = 1
                                        Else
                                            BndLin = 2

                                        End If
                                    Else
                                        BndLin = 0
                                    End If
                                Else
                                    BndLin = 0
                                End If
                                If ExpTableStru.PRTFORM = "ODRBIG" Then
                                    BndLin = 0
                                End If

                                ' The line count for the record is descriptions plus brand lines
                                ' plus a barcode line.
                                TtlLin = TtlLin + BndLin

                                ' A barcode line is added only when BARCODENBR holds non-blank
                                ' text.
                                If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                                    If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                        BarLin = 1
                                    Else
                                        BarLin = 0
                                    End If
                                Else
                                    BarLin = 0
                                End If

                                TtlLin = TtlLin + BarLin

                                ' Header branch: page 1 gets MTIT 0 and later pages get MTIT 1.
                                ' Then come the column titles and the brand block, and FldKind
                                ' writes the row with xxi taken from the current e.
                                If Rect = 1 Then
                                    If Pag = 1 Then
                                        MTIT = "0"
                                        If PrintLang = "EN" Then
                                            NoPicEngTitle()
                                        Else
                                            NoPicChtTitle()
                                        End If
                                    Else
                                        MTIT = "1"
                                        If PrintLang = "EN" Then
                                            NoPicEngTitle()
                                        Else
                                            NoPicChtTitle()
                                        End If
                                    End If
                                    If PrintLang = "EN" Then
                                        NoPicClmTleEng()
                                    Else
                                        NoPicClmTleCht()
                                    End If

                                    ' Each non-blank brand description gets a merged A:J row
                                    ' 15.2851 high, with interior colour index 19 and side borders
                                    ' of line style 9. That height comes off PAGEREST. A blank
                                    ' entry after the first draws a bottom border under the last
                                    ' row written, since Range1 and Range2 still point there.
                                    If ExpBrarorexA.BIGLIN > 0 Then
                                        For Bigi = 1 To 10
                                            If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then
                                                RowTrn = RowTrn + 1
                                                Range1 = "A" & RowTrn
                                                Range2 = "J" & RowTrn
                                                oXL.Range(Range1, Range2).Merge()
                                                oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                                oXL.Range(Range1).HorizontalAlignment = 1
                                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                oXL.Range(Range1).Font.Size = FONTSZ2
                                                oXL.Range(Range1).Font.Bold = False
                                                oXL.Range(Range1).VerticalAlignment = 3
                                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                                oXL.Range(Range1).RowHeight = 15.2851
                                                oXL.Range(Range1).Text = ExpBrarorexA.BIGDES(Bigi)
                                                PAGEREST = PAGEREST - 15.2851
                                                SignHeight = SignHeight + 15.2851
                                            Else
                                                If Bigi > 1 Then
                                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                                End If
                                            End If
                                        Next Bigi
                                    End If
                                    ' After the header, MTIT 1 is in effect when FldKind writes
                                    ' the first row.
                                    MTIT = "1"

                                    xxi = e
                                    FldKind()

                                    ' The header branch places the record through a single FldKind
                                    ' call and then moves to the next row.
                                    Rs1.MoveNext()
                                    DD = DD + 1
                                Else
                                    ' Row loop over the TtlLin lines of the record, with FldKind
                                    ' writing line xxi. Each line needs LINH of PAGEREST. The
                                    ' brand block must fit in (BIGLIN + 1.5) × 15.2851; with 2
                                    ' descriptions that is 53.5 points.
                                    For e = 1 To TtlLin Step 1
                                        xxi = e
                                        If (PAGEREST >= LINH) Then
                                            ' The strict less-than means a brand block that
                                            ' exactly fills the remaining space still forces a
                                            ' page break.
                                            If ((ExpBrarorexA.BIGLIN + 1.5) * 15.2851) < PAGEREST Then
                                                If ExpBrarorexA.BIGLIN > 0 Then
                                                    For Bigi = 1 To 10
                                                        If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then
                                                            RowTrn = RowTrn + 1
                                                            Range1 = "A" & RowTrn
                                                            Range2 = "J" & RowTrn
                                                            oXL.Range(Range1, Range2).Merge()
                                                            oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                                            oXL.Range(Range1).HorizontalAlignment = 1
                                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                            oXL.Range(Range1).Font.Size = FONTSZ2
                                                            oXL.Range(Range1).Font.Bold = False
                                                            oXL.Range(Range1).VerticalAlignment = 3
                                                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                                            oXL.Range(Range1).RowHeight = 15.2851
                                                            oXL.Range(Range1).Text = ExpBrarorexA.BIGDES(Bigi)
                                                            PAGEREST = PAGEREST - 15.2851
                                                            SignHeight = SignHeight + 15.2851
                                                        Else
                                                            If Bigi > 1 Then
                                                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                                            End If
                                                        End If
                                                    Next Bigi
                                                End If

                                                ' MTIT 2 is set before a FldKind call in both the
                                                ' fitting case and the case after a page break.
                                                MTIT = "2"
                                                FldKind()
                                            Else
                                                ' The brand block does not fit: a footer row takes
                                                ' the rest of the page, the page header and column
                                                ' titles follow, and then the block and this line
                                                ' are written on the new page.
                                                e = e
                                                xxi = e
                                                Rect = 1
                                                RowTrn = RowTrn + 1
                                                Range1 = "A" & RowTrn
                                                Range2 = "J" & RowTrn
                                                oXL.Range(Range1, Range2).Merge()
                                                oXL.Range(Range1).HorizontalAlignment = 3
                                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                oXL.Range(Range1).Font.Size = 10
                                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                                                ' Footer height LINH + PAGEREST uses up the
                                                ' remaining space, so the next row starts a new
                                                ' page. Example: PAGEREST 10 gives a 26.5-point row.
                                                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                                                If PrintLang = "EN" Then
                                                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "  To be continued"
                                                Else
                                                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接下 頁"
                                                End If
                                                ' Each break adds a full PAGEHIGH to SignHeight and
                                                ' refills PAGEREST before the new page's header rows
                                                ' reduce it again.
                                                Pag = Pag + 1
                                                SignHeight = SignHeight + PAGEHIGH
                                                PAGEREST = PAGEHIGH
                                                MTIT = "1"
                                                If PrintLang = "EN" Then
                                                    NoPicEngTitle()
                                                Else
                                                    NoPicChtTitle()
                                                End If
                                                PAGTRN = "Y"
                                                If PrintLang = "EN" Then
                                                    NoPicClmTleEng()
                                                Else
                                                    NoPicClmTleCht()
                                                End If
                                                ' Brand rows repeat at the top of the new page, each
                                                ' again taking 15.2851 from PAGEREST.
                                                If ExpBrarorexA.BIGLIN > 0 Then
                                                    For Bigi = 1 To 10
                                                        If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then
                                                            RowTrn = RowTrn + 1
                                                            Range1 = "A" & RowTrn
                                                            Range2 = "J" & RowTrn
                                                            oXL.Range(Range1, Range2).Merge()
                                                            oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                                            oXL.Range(Range1).HorizontalAlignment = 1
                                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                            oXL.Range(Range1).Font.Size = FONTSZ2
                                                            oXL.Range(Range1).Font.Bold = False
                                                            oXL.Range(Range1).VerticalAlignment = 3
                                                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                                            oXL.Range(Range1).RowHeight = 15.2851
                                                            oXL.Range(Range1).Text = ExpBrarorexA.BIGDES(Bigi)
                                                            PAGEREST = PAGEREST - 15.2851
                                                            SignHeight = SignHeight + 15.2851
                                                        Else
                                                            If Bigi > 1 Then
                                                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                                            End If
                                                        End If
                                                    Next Bigi
                                                End If
                                                MTIT = "2"
                                                FldKind()
                                            End If
                                        Else
                                            ' Not even one line fits: e steps back by one so that
                                            ' Next retries the same line after the break. No
                                            ' FldKind call is made here.
                                            e = e - 1
                                            xxi = e
                                            RowTrn = RowTrn + 1
                                            Range1 = "A" & RowTrn
                                            Range2 = "J" & RowTrn
                                            oXL.Range(Range1, Range2).Merge()
                                            oXL.Range(Range1).HorizontalAlignment = 3
                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                            oXL.Range(Range1).Font.Size = 10
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                                            ' The same remaining-space footer is used as in the
                                            ' brand-block break.
                                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                                            If PrintLang = "EN" Then
                                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "  To be continued"
                                            Else
                                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接下 頁"
                                            End If
                                            Pag = Pag + 1
                                            SignHeight = SignHeight + PAGEHIGH
                                            PAGEREST = PAGEHIGH
                                            MTIT = "1"
                                            If PrintLang = "EN" Then
                                                NoPicEngTitle()
                                            Else
                                                NoPicChtTitle()
                                            End If
                                            PAGTRN = "Y"
                                            If PrintLang = "EN" Then
                                                NoPicClmTleEng()
                                            Else
                                                NoPicClmTleCht()
                                            End If
                                        End If
                                    Next e
                                    ' The cursor moves on only after all lines of the record have
                                    ' been placed.
                                    Rs1.MoveNext()
                                    DD = DD + 1
                                End If
                            Else
                                Rs1.MoveNext()
                                DD = DD + 1
                            End If
                        Else
                            ' The first row of another factory jumps past the end to stop the
                            ' loop.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                            DD = 1
                        End If
                    Loop
                    ' FSTPRT holding STOP after the row loop closes the form and shows EXPALL. It
                    ' returns before the totals, the page setup and the save.
                    If FSTPRT = "STOP" Then
                        Me.Top = 0
                        Me.Left = 0
                        Me.Height = ScrRate * 6900
                        Me.Width = ScrRate2 * 9600
                        Me.Close()
                        EXPALL.Show()
                        Exit Sub
                    End If

                    ' Totals, marks, terms and the sign image continue on the same sheet from the
                    ' current RowTrn and PAGEREST.
                    If PrintLang = "EN" Then
                        OdrP2Eng()
                    Else
                        OdrP2()
                    End If

                    ' The window title is replaced with a Chinese status line while the page setup
                    ' and the save run.
                    Me.Text = "EXCEL 現正與印表機溝通 !!   "

                    ' A4 paper, with margins in points. CenterHorizontally centres the A:J block
                    ' on the page.
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4

                    oSheet.DisplayPageBreaks = True

                    oSheet.PageSetup.LeftMargin = 28
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2

                    oSheet.PageSetup.CenterHorizontally = True


                    ' Saved under the same name that was deleted earlier, with the extension
                    ' chosen by ExcelVer. The workbook is then closed and Excel quit.
                    If ExcelVer > 10 Then
                        oSheet.SaveAs("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLSX")
                    Else
                        oSheet.SaveAs("C:\EXCEL-ODR\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".XLS")
                    End If

                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing


                Else
                    ' FSTPRT is set to STOP, the form size is restored and control goes back to
                    ' EXPALL.
                    FSTPRT = "STOP"
                    Me.Top = 0
                    Me.Left = 0
                    Me.Height = ScrRate * 6900
                    Me.Width = ScrRate2 * 9600
                    Me.Close()
                    My.Forms.EXPALL.Show()
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Closing block of the order sheet that Odrp writes without pictures, on the A:J layout of
    ''' NoPicChtTitle/NoPicEngTitle. It writes the rows OdrP2ForPictureCht/Eng write on the picture
    ''' layout: order amount, discount, tax, two deductions, two surcharges, prepayment, rule,
    ''' grand total, V row, shipping marks, terms and the sign image. Labels go in A:F and amounts
    ''' in G:J; shipping and side marks in A:E and F:J.
    ''' </summary>
    Sub OdrP2()
        ' Non-English variant: OdrP2NoPic uses Chinese labels and a sign image chosen by
        ' TutorStatus.
        OdrP2NoPic(False)
    End Sub

    ''' <summary>
    ''' English variant with English labels and the ODRENSIGN image.
    ''' </summary>
    Sub OdrP2Eng()
        OdrP2NoPic(True)
    End Sub

    ''' <summary>
    ''' Shared body of OdrP2 and OdrP2Eng. It looks up the sign image, computes the amounts from
    ''' TAMT and the form's text boxes, then writes every closing row through OdrP2Line, so page
    ''' breaks follow the same PAGEREST bookkeeping as the body.
    ''' </summary>
    Private Sub OdrP2NoPic(ByVal Eng As Boolean)
        Dim I2 As Integer
        Dim PicExt As String
        ' HavePic is cleared first, so an image is placed only if a file is found in this call.
        HavePic = ""
        If Eng Then
            LogoName = "ODRENSIGN"
        ElseIf TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "ORDERSAMPLE"
        Else
            LogoName = "ORDERSIGN"
        End If
        ' CallSignFile runs before Rs29 is used. Rs29 and Conn29 are closed at the end of this
        ' lookup and RsOp29 is set to N, so both must be open when this point is reached.
        CallSignFile()
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek(LogoName, ADODB.SeekEnum.adSeekFirstEQ)
        ' With no PICNAME match, HavePic stays empty and no image is placed.
        If Rs29.EOF = False Then
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            ' Extensions are tried in the order BMP, PNG, JPG, and the HavePic guard keeps the
            ' first file found.
            For Each PicExt In New String() {".BMP", ".PNG", ".JPG"}
                If HavePic = "" And Trim(Dir("C:\JALMETRO\" & LogoName & PicExt)) <> "" Then
                    PicFileName = "C:\JALMETRO\" & LogoName & PicExt
                    HavePic = "Y"
                End If
            Next
        End If
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"

        ' OTAMT is ZZD percent of TAMT, and TaxAmt is Text431 percent of the discounted amount
        ' times Text432. Both are rounded by Math.Round to whole units, which rounds midpoints to
        ' even. Example: TAMT 10000, ZZD 5, Text431 5 and Text432 1 give OTAMT 500 and TaxAmt 475.
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)
        ' The final amount subtracts Text434 and Text436, adds Text438 and Text440, and subtracts
        ' the advance in Text841. With all of those at 0 the example gives 9975. Each of these
        ' boxes must hold a number, since CDbl raises an exception on blank or non-numeric text.
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
        ' Amount rows ask for 1.5 lines of room, so they move to a new page slightly earlier than
        ' the rule and total rows.
        OdrP2Line(Eng, If(Eng, "ORDER AMOUNT :............... ", "訂單金額 :............... "), "  " & MDLR & Format(TAMT, "##,###,##0.00"), "F", 4, LINH * 1.5)
        ' Discount and tax rows appear only for positive values.
        If OTAMT > 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Discount : ", "折扣 : ") & Text70.Text), "- " & MDLR & Format(OTAMT, "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        If TaxAmt > 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Tax: Amount- " & Text831.Text & " Rate:", "應稅: 發票" & Text831.Text & " 稅率:") & Text832.Text), "+ " & MDLR & Format(TaxAmt, "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        ' Each adjustment row appears when it has a label or a non-zero amount.
        If Trim(Text833.Text) <> "" Or CDbl(Text834.Text) <> 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Less: ", "扣除: ") & Text833.Text), "- " & MDLR & Format(CDbl(Text834.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        If Trim(Text835.Text) <> "" Or CDbl(Text836.Text) <> 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Less: ", "扣除: ") & Text835.Text), "- " & MDLR & Format(CDbl(Text836.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        If Trim(Text837.Text) <> "" Or CDbl(Text838.Text) <> 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Plus: ", "增加: ") & Text837.Text), "+ " & MDLR & Format(CDbl(Text838.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        If Trim(Text839.Text) <> "" Or CDbl(Text840.Text) <> 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Plus: ", "增加: ") & Text839.Text), "+ " & MDLR & Format(CDbl(Text840.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        ' The advance row prints for any non-zero Text841, including negative values.
        If CDbl(Text841.Text) <> 0 Then
            OdrP2Line(Eng, If(Eng, "Advance Payment :...............", "預付貨款 :..............."), "- " & MDLR & Format(CDbl(Text841.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        ' Rule, total and V rows need only one LINH each. The blank row after them is counted
        ' against PAGEREST without a page check.
        OdrP2Line(Eng, "", "================", "F", 4, LINH)
        OdrP2Line(Eng, If(Eng, "Total Amount", "總金額"), " :............... " & MDLR & Format(LastOdrAmt, "##,###,##0.00"), "F", 4, LINH)
        OdrP2Line(Eng, "", "VVVVVVVVVVVVVVVV", "F", 4, LINH)
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - LINH

        ' Shipping marks (Text82..Text811) beside side marks (Text812..Text821); a box holding
        ' the literal "Text8" counts as empty.
        For I2 = 2 To 11
            If Trim(Controls("Text8" & I2).Text) = "Text8" Then Controls("Text8" & I2).Text = ""
            ' The heading row is written only when the first pair, Text82 and Text812, has text.
            ' Later pairs print without a heading if the first pair is empty.
            If Trim(Controls("Text8" & I2).Text) <> "" Or Trim(Controls("Text8" & I2 + 10).Text) <> "" Then
                If I2 = 2 Then OdrP2Line(Eng, If(Eng, "Shipping Mark:", "裝船嘜頭:"), If(Eng, " Side Mark:", " 側嘜:"), "E", 2, LINH)
                OdrP2Line(Eng, Controls("Text8" & I2).Text, Controls("Text8" & I2 + 10).Text, "E", 2, LINH)
            End If
        Next I2

        ' Terms Text73..Text731 under one heading; none print while Text71 holds "Text7".
        For I2 = 2 To 30
            ' The terms heading is always written, after one blank row, and needs two lines of
            ' room. Each term prints on its own merged A:J row.
            If Trim(Controls("Text7" & I2 + 1).Text) = "Text7" Then Controls("Text7" & I2 + 1).Text = ""
            If I2 = 2 Then
                RowTrn = RowTrn + 1
                PAGEREST = PAGEREST - LINH
                OdrP2Line(Eng, If(Eng, "Remark Terms :", "附註條款:"), "", "J", 2, LINH * 2)
            End If
            ' A Text71 holding "Text7" suppresses every term row, but not the heading.
            If Trim(Controls("Text7" & I2 + 1).Text) <> "" And Trim(Text71.Text) <> "Text7" Then
                OdrP2Line(Eng, Controls("Text7" & I2 + 1).Text, "", "J", 2, LINH)
            End If
        Next I2

        ' The sign image goes two rows below the last row, on a new page when it does not fit.
        If HavePic = "Y" Then
            ' The image size is read from the file, and the Bitmap is disposed at once so the file
            ' is not kept open.
            Dim bm As New Bitmap(PicFileName)
            PicHeight = bm.Height
            PicWidth = bm.Width
            bm.Dispose()
            ' A blank row serves as a page check, with Need taken from the image height. PicHeight
            ' 100 and PicrateH 0.5 give 100 × 15 / 15.2851 × 0.5 × 1.02 ≈ 50.05, so a break
            ' happens when PAGEREST is 50.05 or less.
            OdrP2Line(Eng, "", "", "J", 2, PicHeight * 15 / 15.2851 * PicrateH * 1.02)
            ' The picture is anchored at the top of the row after the blank one, at PicLeft, and
            ' scaled by PicRateW and PicrateH.
            R = oSheet.Cells(RowTrn + 1, 1)
            oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
        End If
    End Sub

    ''' <summary>
    ''' Writes one closing row: TxtA merged over A..LastA, TxtB merged over the next column..J
    ''' (none when LastA is "J"). When PAGEREST is not above Need, a "PAGE n" footer first fills
    ''' the rest of the page and the short header (MTIT "2") starts the next one.
    ''' </summary>
    Private Sub OdrP2Line(ByVal Eng As Boolean, ByVal TxtA As String, ByVal TxtB As String, ByVal LastA As String, ByVal Align As Integer, ByVal Need As Double)
        ' PAGEREST equal to Need also triggers a break. A negative PAGEREST is clamped to 0 so the
        ' footer is at least LINH high.
        If PAGEREST <= Need Then
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Footer height LINH + PAGEREST uses up the rest of the page, and the footer has a top
            ' border of line style 9. The next page gets a title with MTIT 2 and no column titles.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & If(Eng, "     To be Continued", "     接 下 頁")
            Pag = Pag + 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            If Eng Then NoPicEngTitle() Else NoPicChtTitle()
        End If
        ' The written row is always LINH high whatever Need was, and PAGEREST drops by exactly
        ' LINH at the end.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = LastA & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Align
        ' Left text uses 標楷體 for non-English output and Times New Roman for English; the right
        ' block always uses Times New Roman.
        oXL.Range(Range1).Font.Name = If(Eng, "TIMES NEW ROMAN", "標楷體")
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = TxtA
        ' With LastA "J" the left block already covers every column, so TxtB is ignored.
        If LastA <> "J" Then
            ' The right block starts one column after LastA: Chr(Asc("F") + 1) gives "G", and "E"
            ' gives "F".
            Range1 = Chr(Asc(LastA) + 1) & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Align
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Value = TxtB
        End If
        PAGEREST = PAGEREST - LINH
    End Sub

End Class
