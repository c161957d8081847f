' Lays out the records of Rs4 as a priced, paginated worksheet in a new Excel workbook. A first
' pass measures every field of every record with the form's Graphics object at the current font
' size. It lowers the font size and measures again until the column total leaves enough spare
' width, then shares that spare among the columns and sets the widths of columns A to J. A second
' pass writes titles, column headings, notice rows and each record's lines through ExcelTitle,
' ExcelClmTleHks and FldKindHks, and uses PAGEREST to decide where page breaks go. Layout state
' (FONTSZ, FldLen*, EaMLen, BndLin, RowTrn, PAGEREST, MTIT, xxi) lives in form-level fields, so
' the helper routines it calls can see it.
Imports Excel = Microsoft.Office.Interop.Excel
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Rs4 to be open, because both passes walk it and write back to it, and g to be a usable
    ''' Graphics for measuring. At the end Rs4 and Conn4 are closed, so a new recordset must be
    ''' opened before this runs again.
    ''' </summary>
    Public Sub ExcelInvPHks()
        Dim i As Integer
        ' Each name is built by string concatenation, not by number, so i = 5 gives "Label15" and
        ' "Text15", and i = 30 gives "Label130". Every such control from suffix 10 to 130 must
        ' exist, or the lookup fails.
        For i = 0 To 30
            Controls("Label1" & i).Visible = False
            Controls("Text1" & i).Visible = False
        Next
        ControlHide()
        FONTSZ = 11
        ' DifLen starts at 0 so that the fitting loop below runs at least once. The loop ends only
        ' when a pass leaves 15 or more spare units and each share works out to at least 20. Any
        ' other result lowers FONTSZ and measures everything again.
        DifLen = 0
        'STEP1 CHK LINE KIND
        While DifLen < 15
            ' ALL LINES     LINE KIND 0.NO.,1.COD+NO.,2.DES,3.NO.+DES,4.CODE+NO.+DES
            ' ALL LINES     PINV    1.QUANTITY,2.AMOUNT
            FldLen1 = 0
            ' Every pass starts its column maxima from zero, so widths measured at the larger font
            ' size are not carried over into the retry.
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

            ' The font is rebuilt from FONTSZ on every pass, so each retry measures at the reduced
            ' size.
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
            ' TAMT is reset for each pass, so after the loop ends it holds the total of the last,
            ' accepted pass only.
            TAMT = 0
            PIRECNO = 1
            ' Writes ITMREC as 1, 2, 3… in FCTYPINO index order, and the second pass walks the
            ' records in that same order. An empty recordset skips this block, and the measuring
            ' loop below then does not run at all.
            If Rs4.RecordCount > 0 Then
                Rs4.Index = "FCTYPINO"
                Rs4.MoveFirst()
                While Rs4.EOF = False
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Rs4.Update()
                    Rs4.MoveNext()
                    PIRECNO = PIRECNO + 1
                End While
                Rs4.MoveFirst()
                ' OMFA holds the factory of the current group. The first record always gets a
                ' factory header in OTL1, and the second pass later prints it as a separate merged
                ' row.
                OMFA = Rs4.Fields("FCTY").Value
                Rs4.Fields("OTL1").Value = ">>>>> FACTORY " & OMFA & " <<<<<"
                Rs4.Update()
                Rs4.MoveFirst()
            End If
            While Rs4.EOF = False
                InvUnit()
                ' Column A must fit the item number followed by a dot. Each measured width is
                ' multiplied by 15, so every FldLen value is in those scaled units.
                Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' In a single-line If, both statements after Then are conditional, so OptNbr20
                ' blanks both number columns. Only OptNbr6 to OptNbr19 fill FldLen3; the
                ' one-number options keep column C at zero.
                If OptNbr20.Checked Then FldLen2 = 0 : FldLen3 = 0
                If OptNbr0.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr5.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                ' From here on each option pairs two number fields: the first sets column B
                ' through FldLen2, the second sets column C through FldLen3.
                If OptNbr6.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '9 CODE_PINO
                If OptNbr9.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '10 JALRINEX_NO
                If OptNbr10.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '11 JALRINEX_OURNO
                If OptNbr11.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '12 JALRINEX_FCTYNO
                If OptNbr12.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '13 JALRINEX_PINO
                If OptNbr13.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr14.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr15.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr16.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '17 OURNO_FCTYNO
                If OptNbr17.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '18 OURNO_PINO
                If OptNbr18.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '19 FCTYNO_PINO
                If OptNbr19.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' Format(i, "##") adds no padding, so the field names run DESP1 … DESP10 (or DESE,
                ' DESC, DES with the other options). Column D takes the widest non-null text found
                ' in any of the ten fields.
                For i = 1 To 10 '計算英文說明欄位寬度
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(i, "##")
                    ElseIf OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(i, "##")
                    ElseIf OptDes2.Checked Then
                        DESVAR1 = "DESC" & Format(i, "##")
                    Else
                        DESVAR1 = "DES" & Format(i, "##")
                    End If
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                        Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                    Else : Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next
                ' When the brand, models and year joined together measure under 240 × 15 = 3600,
                ' they can widen column D as one line. Otherwise only the wider of the two halves
                ' (brand + model A, model B + year) can widen it. Example: a combined width of
                ' 4000 with halves of 2100 and 1900 can raise FldLen4 to at most 2100.
                If OptBnd1.Checked Then
                    If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                        Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                        Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                        Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                    Else
                        Text64.Text = 0
                        Text610.Text = 0
                        Text611.Text = 0
                    End If
                    ' BndLin is only set here when the combined text is wider than the current
                    ' column D maximum, so its value is not used after this pass. The second pass
                    ' works it out again for each record.
                    If CDbl(Text64.Text) > FldLen4 Then
                        If CDbl(Text64.Text) < (240 * 15) Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else : BndLin = 2
                            If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                            If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                        End If
                    End If
                Else : BndLin = 0
                End If
                ' Each quantity gets an extra 30 units of room beyond its measured width.
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                '數量


                If OptKind1.Checked Then
                    Text66.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)  '單位長度
                Else : Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                End If

                ' The unit price field depends on the option: OptKind1 uses UPCBC, OptKind3 uses
                ' QUP, OptKind4 uses UPUDR, and any other choice uses UPINV. The decimal places
                ' are 0, 1, 3 or 4 for OptDci0, 1, 3 and 4, and 2 otherwise.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' Under an all-# pattern a zero price formats to an empty string. Val
                        ' turns that into 0, where CDbl would fail on the empty string.
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                                MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                            MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                                MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                        Else
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                                MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                        Else
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' MQUP is the price already rounded to the shown decimals, so the amounts and TAMT
                ' match what is printed. Example: 1.2345 with one decimal gives MQUP 1.2, and a
                ' quantity of 10 then gives an amount of 12.00.
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                ' Under OptKind1 a null UPCBC leaves both Text68 and TAMT unchanged for that
                ' record, so the previous record's amount width is compared again.
                If OptKind1.Checked = True Then
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                Else
                    If OptKind3.Checked = True Then
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    Else
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                End If
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                'AMT
                Text69.Text = g.MeasureString(MDLR, XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                ' Moves on first, then looks at the next record. When its factory differs from
                ' OMFA, that record is marked as the first of a new group with a header in OTL1.
                MFA = Rs4.Fields("FCTY").Value
                Rs4.MoveNext()
                If Not Rs4.EOF Then
                    If Rs4.Fields("FCTY").Value <> OMFA Then
                        OMFA = Rs4.Fields("FCTY").Value
                        MFA = Rs4.Fields("FCTY").Value
                        Rs4.Fields("OTL1").Value = ">>>>> FACTORY " & MFA & " <<<<<"
                        Rs4.Update()
                    End If
                End If
            End While
            ' Example: with 11000 of measured columns, DifLen = 11740 − 11000 − 18 = 722.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)
            DifLen = 11740 - TtlWidth - 18
            ' Columns A, B, C and D each take a full share and E to J each take half. That makes 7
            ' shares when column C is used and 6 when it is not. Example: 722 / 6 gives EaMLen
            ' 120, and 722 / 7 gives 103.
            If DifLen >= 14 Then
                If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 7)
                Else
                    EaMLen = Int(DifLen / 6)
                End If
                ' Each share must be at least 20 twips, or the font drops a point and the rows are
                ' measured again.
                If EaMLen < 20 Then
                    ' DifLen is set to 0 so that the While test runs the measuring pass again at
                    ' the smaller font.
                    FONTSZ = FONTSZ - 1
                    DifLen = 0
                Else : EaMLen = EaMLen
                End If
            Else
                ' A DifLen under 14 also stays under 15, so the loop repeats at one point smaller.
                FONTSZ = FONTSZ - 1
            End If
        End While
        ' Each FldLen plus its share of EaMLen is divided by the same fixed divisor to give an
        ' Excel column width. A, B, C and D take a full share, and E to J take half a share.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
        Else
            FldChr3 = 0
        End If
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        ' Column G (FldChr7) and column I (FldChr9) are both sized from FldLen9. The unit price
        ' (FldLen7) goes to column H and the amount (FldLen8) to column J.
        FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
        FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
        FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
        FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118

        ' PAGEHIGH must match the paper chosen in the page setup at the end: 805 goes with A4
        ' under OptPaper0, and 734.855 goes with Letter.
        If OptPaper0.Checked = True Then
            PAGEHIGH = 805
        Else
            PAGEHIGH = 734.855
        End If
        ' PAGEREST counts down the usable height of the current page. Every written row takes LINH
        ' (16) away from it, and a page break sets it back to PAGEHIGH.
        LINH = 16
        SignHeight = 0
        PAGEREST = PAGEHIGH
        RowTrn = 0
        'EXCEL 開始
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        ' Only columns A to J get a width. The merged rows below reach column K, which keeps
        ' Excel's default width.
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
        HAVEPRT = "Y"
        Rect = 1
        Pag = 1
        ' The second pass goes back to the first record and walks the records in the same order in
        ' which the first pass numbered and grouped them.
        Rs4.MoveFirst()
        While Rs4.EOF = False
            Me.Text = " 資料庫共有 " & Rs4.RecordCount & " 筆資料,  目前轉到第  " & Rs4.AbsolutePosition & " 筆 !!"
            ' TtlLin counts the sheet lines a record needs: one main line, plus one for each
            ' non-blank description field from 2 to 10, plus BndLin. Example: descriptions 1 to 3
            ' filled and a two-line brand give 1 + 2 + 2 = 5.
            TtlLin = 1
            ' OMK is set only on records that begin a factory group, using up to 70 characters of
            ' the header. Every other record leaves it empty.
            If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso Rs4.Fields("OTL1").Value <> "" Then
                OMK = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK = ""
            End If
            ' Description 1 is not counted here, so it is taken to share the main line.
            For i = 1 To 10
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(i, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(i, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(i, "##")
                Else
                    DESVAR1 = "DES" & Format(i, "##")
                End If
                If i > 1 Then
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                End If
            Next
            ' This compares against the final FldLen4, not against the 3600 limit used in the
            ' first pass. A brand string at least as wide as column D always takes two lines.
            If OptBnd1.Checked Then ' BRAND-MODEL-YEA 寬度太大, 要分兩行
                If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                    Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                    Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                    Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                Else
                    Text64.Text = 0
                    Text610.Text = 0
                    Text611.Text = 0
                End If
                If Text64.Text > 0 Then
                    If CDbl(Text64.Text) < FldLen4 Then
                        BndLin = 1 '不超過一行
                    Else
                        BndLin = 2
                    End If
                Else
                    BndLin = 0
                End If
            Else
                BndLin = 0
            End If

            'FORMATE TITLE-----------------------------------------------------
            TtlLin = TtlLin + BndLin
            ' The Rect = 1 branch writes the page title, the column headings, the two optional
            ' lines from Text820 and Text821 (first page only), the Text874 row and any factory
            ' header. It then makes a single FldKindHks call with xxi = 1 and MTIT "1".
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "0"
                    ExcelTitle()
                Else
                    MTIT = "1"
                    ExcelTitle()
                End If

                ' The font is rebuilt from the final FONTSZ before the column headings, because
                ' the fitting loop may have lowered it.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                ExcelClmTleHks()
                If Pag = 1 Then
                    If Trim(Text820.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1  '靠左
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        ' When Text821 will not follow, the Text820 row carries the bottom border
                        ' itself, so the border always closes the last of these lines.
                        If Trim(Text821.Text) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text820.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                    If Trim(Text821.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1  '靠左
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text821.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
                ' The Text874 row splits into an empty merged A to D block and the text merged
                ' across E to K. Both blocks get a bottom border.
                If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "D" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "E" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Text874.Text
                    PAGEREST = PAGEREST - LINH
                End If
                If OMK <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1  '靠左
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK

                    PAGEREST = PAGEREST - LINH
                End If

                ' MTIT "1" and xxi = 1 are set just before FldKindHks, which is the helper that
                ' writes the line.
                MTIT = "1"
                i = 1
                xxi = i
                FldKindHks()
                Rs4.MoveNext()
            Else
                For i = 1 To TtlLin
                    xxi = i
                    ' A line is written only while at least 1.5 × LINH = 24 units of page height
                    ' are left. Otherwise the page is closed first.
                    If PAGEREST >= LINH * 1.5 Then
                        If i = 1 Then
                            If OMK <> "" Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1  '靠左
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Value = OMK

                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        MTIT = "2"
                        FldKindHks()
                    Else
                        ' Taking one off i makes the For loop repeat the same line number after
                        ' the page break, so no line is lost.
                        i = i - 1
                        ' If PAGEREST has gone below zero it is set back to 0, so the footer row
                        ' is never shorter than LINH.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4  '靠右
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        ' The footer row is made tall enough to fill the rest of the page, which
                        ' pushes the next title to the top of the next printed page. Example: with
                        ' 20 units left, the row height is 36.
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        ' SignHeight adds up the full height of every finished page.
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "1"
                        ExcelTitle()
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                        ' On continuation pages the column headings are measured with a 10-point
                        ' font rather than FONTSZ, and PAGTRN is set to "Y" before ExcelClmTleHks
                        ' runs.
                        PAGTRN = "Y"
                        ExcelClmTleHks()
                        ' The Text874 row is repeated under the headings of every continuation
                        ' page.
                        If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "D" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "E" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text874.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next
                ' The record is only moved past once all of its TtlLin lines have been written,
                ' across as many page breaks as they need.
                Rs4.MoveNext()
            End If
        End While
        ExcelInvP3Hks()
        '結束
        Rs4.Close()
        ' The recordset and the connection are closed here, and RsOp4 is set to "N" to match.
        Conn4.Close()
        RsOp4 = "N"
        Me.Text = "EXCEL 現正與印表機溝通 !!   "

        ' The paper size set here must match the PAGEHIGH chosen earlier, or the footer rows that
        ' fill each page will not line up with Excel's page breaks. The two papers differ only in
        ' the bottom margin.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True              ' 2 顯示分頁線
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2

        Else
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True              ' 2 顯示分頁線
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        XlsOpen = "Y"
        ' Handing the workbook to the user makes Excel visible and keeps it open under the user's
        ' control. CmdEnd is then shown, scaled by ScrRate and ScrRate2, for the user to click
        ' once printing is done.
        oXL.UserControl = True
        oXL.Visible = True
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
