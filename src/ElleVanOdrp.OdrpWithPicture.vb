' Builds an Excel order sheet for the factory code in MFA from the Rs1 rows that share that code,
' and saves it under C:\EXCEL-ODR\<PINO>. A first pass over those rows measures the fields it will
' print with the current font and keeps the widest value of each in the FldLen fields. It then
' shrinks the font in half-point steps until the columns leave enough spare width. Those widths
' become the widths of columns A to C, and the factory's name and address are read from Rs8. A
' second pass writes each row that has a quantity to print through the shared title, heading and
' row routines, and inserts a page footer when the free page height runs short. Form-level state
' such as FONTSZ, TtlLin, PAGEREST, RowTrn, MTIT and FSTPRT is shared with those routines, so the
' order of the calls here matters.
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 and Rs8 to be open recordsets that support Seek on the FCTY and CODE indexes,
    ''' with MFA and PINO already set.
    ''' </summary>
    Public Sub OdrpWithPicture()
        Dim IX, IY As Double
        Top = ScrRate * 0
        Left = 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ' QtyAll0 starts at "Y" and becomes "N" once any matching row has QTY above zero; it is
        ' set back to "Y" before the writing pass.
        QtyAll0 = "Y"
        FONTNME = "TIMES NEW ROMAN"
        FONTSZ = 12
        FONTSZ2 = 12
        ' DifLen starts at 0 so the sizing loop runs at least once. The loop only ends after a
        ' pass leaves DifLen at 16 or more with at least 20 units for each spare slot.
        DifLen = 0
ChkLen:
        While DifLen < 15
            ' Each pass rebuilds the measuring font from the current FONTSZ and clears every
            ' column maximum, so the widths always describe a single font size.
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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
            ' LENPCNT pads the quantity, unit, cost and brand widths in proportion to the font. At
            ' 12 points it is 12/9 ≈ 1.33, at 10.5 points about 1.17, and at 9 points or less it
            ' stays 1.
            If FONTSZ <= 12 And FONTSZ > 9 Then
                LENPCNT = FONTSZ / 9 * 1
            Else
                LENPCNT = 1
            End If
            ' TAMT totals cost times quantity over the matching rows; it is rebuilt on every pass,
            ' so only the last pass's total remains.
            TAMT = 0
            Rs1.Requery()
            Rs1.Index = "FCTY"
            ' Seek on the FCTY index lands on the first row for this factory. Because rows follow
            ' index order, the first row with another FCTY marks the end of the group.
            Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
            While Rs1.EOF = False
                If Rs1("FCTY").Value = MFA Then
                    ' Null fields are replaced in the recordset itself, wide-string ones with ""
                    ' and all others with 0, so the measuring and arithmetic below do not meet
                    ' DBNull.
                    For IX = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(IX).Value) Then
                            If Rs1.Fields(IX).Type = DataTypeEnum.adVarWChar Then
                                Rs1.Fields(IX).Value = ""
                            Else
                                Rs1.Fields(IX).Value = 0
                            End If
                        End If
                    Next IX
                    If Rs1("QTY").Value > 0 Then
                        QtyAll0 = "N"
                    End If
                    'QTY 是 打在報表上的
                    If OptIndex1.Checked = True Then
                        ' The record column is measured with a trailing "." added and padded by 30
                        ' percent; FldLen1 keeps the widest value.
                        Text61.Text = g.MeasureString(Rs1("CSREC").Value & ".", XFont).Width * 15 * 1.3
                    Else
                        Text61.Text = g.MeasureString(Rs1("ITMREC").Value & ".", XFont).Width * 15 * 1.3
                    End If
                    If CDbl(Text61.Text) > FldLen1 Then
                        FldLen1 = CDbl(Text61.Text)
                    End If
CKFldLen2:
                    ' The OptNbr choices decide the number columns. Option 10 shows none, and
                    ' options 0 to 3 put one number in FldLen2 and keep FldLen3 at zero. Options 4
                    ' to 9 measure a pair, the first into FldLen2 and the second into FldLen3.
                    If OptNbr10.Checked = True Then
                        FldLen2 = 0
                        FldLen3 = 0
                    End If
CKFldLen22:
                    If OptNbr0.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("PINBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
CKFldLen222:
                    If OptNbr1.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("NBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
CKFldLen2222:
                    If OptNbr2.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("OURNBR").Value & ".", XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
CKFldLen22222:
                    If OptNbr3.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("FCTYNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
CKFldLen3:
                    If OptNbr4.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("PINBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("NBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen33:
                    If OptNbr5.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("PINBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("OURNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen333:
                    If OptNbr6.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("PINBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("FCTYNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen3333:
                    If OptNbr7.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("NBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("OURNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen33333:
                    If OptNbr8.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("NBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("FCTYNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen333333:
                    If OptNbr9.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1("OURNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1("FCTYNBR").Value, XFont).Width * 15 * 1.35
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
CKFldLen4:
                    ' Ten description fields are measured: DES1 to DES10, or the DESP set when
                    ' OptDes1 is checked. Format(IX, "##") gives "1" to "10" with no leading zero,
                    ' and FldLen4 keeps the widest line.
                    IX = 1
                    While IX <= 10
                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(IX, "##")
                        Else
                            DESVAR1 = "DES" & Format(IX, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * 1.03
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                        End If
                        IX += 1
                    End While
CKFldLen5:
                    ' A brand line (BRAND, MODELA, MODELB, YEA) can widen the description column.
                    ' If the joined text is wider than FldLen4 and under 3600, it replaces
                    ' FldLen4. Otherwise the text is treated as two lines and FldLen4 takes the
                    ' wider half.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs1("BRAND").Value) & Trim(Rs1("MODELA").Value) & Trim(Rs1("MODELB").Value) & Trim(Rs1("YEA").Value), XFont).Width * 15 * LENPCNT
                            Text610.Text = g.MeasureString(Trim(Rs1("BRAND").Value) & Trim(Rs1("MODELA").Value), XFont).Width * 15 * LENPCNT
                            Text611.Text = g.MeasureString(Trim(Rs1("MODELB").Value) & Trim(Rs1("YEA").Value), XFont).Width * 15 * LENPCNT
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            If Text64.Text < 3600 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text610.Text)
                                End If
                                If CDbl(Text611.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                    BndLin = 0
CKFldLen6:
                    ' BndLin is zero at this point, so this step only keeps TtlLin at no less than
                    ' 5.
                    TtlLin += BndLin
                    If TtlLin < 5 Then
                        TtlLin = 5
                    End If
                    ' The quantity and cost widths get 30 extra units on top of the LENPCNT
                    ' padding.
                    Text65.Text = g.MeasureString(Rs1("QTY").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text65.Text) > FldLen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
CKFldLen7:
                    Text66.Text = g.MeasureString(Rs1("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text66.Text) > FldLen6 Then
                        FldLen6 = CDbl(Text66.Text)
                    End If
CKFldLen8:
                    ' TutorStatus "Y" or "X" totals the full QTY; any other status totals QTY
                    ' minus TSHQTY. The cost is rounded through the display format before it is
                    ' multiplied. For example, CST 1.25 with the default two decimals, QTY 10 and
                    ' TSHQTY 3 adds 1.25 × 7 = 8.75 when the status is not Y or X.
                    If TutorStatus = "Y" Or TutorStatus = "X" Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#########0")) * Rs1("QTY").Value
                        ElseIf OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#######0.0")) * Rs1("QTY").Value
                        ElseIf OptDci3.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#####0.000")) * Rs1("QTY").Value
                        ElseIf OptDci4.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "####0.0000")) * Rs1("QTY").Value
                        Else
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "######0.00")) * Rs1("QTY").Value
                        End If
                    Else
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#########0")) * (Rs1("QTY").Value - Rs1("TSHQTY").Value)
                        ElseIf OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#######0.0")) * (Rs1("QTY").Value - Rs1("TSHQTY").Value)
                        ElseIf OptDci3.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "#####0.000")) * (Rs1("QTY").Value - Rs1("TSHQTY").Value)
                        ElseIf OptDci4.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "####0.0000")) * (Rs1("QTY").Value - Rs1("TSHQTY").Value)
                        Else
                            Text67.Text = g.MeasureString(Format(Rs1("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                            TAMT += CDbl(Format(Rs1("CST").Value, "######0.00")) * (Rs1("QTY").Value - Rs1("TSHQTY").Value)
                        End If

                    End If
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
CKFldLen9:
                    ' The extended amount QTY × CST is measured with thousands separators and two
                    ' decimals, whatever the decimal option.
                    Text68.Text = g.MeasureString(Format(Rs1("QTY").Value * Rs1("CST").Value, "#,###,##0.00"), XFont).Width * 15
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
CKFldLen10:
                    ' MDLR does not change inside this loop, so FldLen9 ends up as its width at
                    ' the current font.
                    Text69.Text = g.MeasureString(MDLR, XFont).Width * 15
                    If CDbl(Text69.Text) > FldLen9 Then
                        FldLen9 = CDbl(Text69.Text)
                    End If
                    Rs1.MoveNext()
                Else
                    ' MoveLast followed by MoveNext puts the cursor past the end, which ends the
                    ' While on the first row of a different factory.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If
            End While
            ' Column A holds either the number column or the price block (extended amount, MDLR
            ' and the "U/Price" caption), whichever is wider, and column B holds the description.
            ' Their sum is the table width.
            If FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 < FldLen2 Then
                TtlWidth = FldLen2 + FldLen4
            Else
                TtlWidth = FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 + FldLen4
            End If
            ' The spare width is 10773 minus the table width minus 16, the same for either
            ' Version.
            If Version = "CN" Then
                DifLen = 10773 - TtlWidth - 16
            Else
                DifLen = 10773 - TtlWidth - 16
            End If
CKDifLen:
            ' A table width of 9000 leaves DifLen 1757. With a paired number option that is split
            ' seven ways (EaMLen 251), otherwise six ways (292); both are at least 20, so the loop
            ' ends. A width of 10700 leaves 57, which splits to only 8 or 9, so the font drops
            ' half a point and DifLen is set to 14 to force another pass.
            If DifLen >= 16 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = Int(DifLen / 7)
                Else
                    EaMLen = Int(DifLen / 6)
                End If
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 0.5
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' A table too wide for the limit leaves DifLen below 16. DifLen is reset to 0 so
                ' the pass repeats half a point smaller, and FONTNME switches to "SMALL FONTS"
                ' once the size is 8 or less.
                DifLen = 0
                If FONTSZ <= 8 Then
                    FONTNME = "SMALL FONTS"
                End If
                FONTSZ = FONTSZ - 0.5
            End If
        End While
        ' Each Excel column width is the measured width plus 30, divided by 129.17118. The value
        ' 27.800318925630318 equals 3591 / 129.17118, so any width under 3591 gets that floor. A
        ' description column of 5000, for instance, becomes 5030 / 129.17118 ≈ 38.94.
        If FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 < FldLen2 Then
            If FldLen2 < 3591.0 Then
                FldChr1 = 27.800318925630318
            Else
                FldChr1 = (FldLen2 + 30) / 129.17118
            End If
        Else
            If FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 + 30 < 3591.0 Then
                FldChr1 = 27.800318925630318
            Else
                FldChr1 = (FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 + 30) / 129.17118
            End If
        End If

        If FldLen4 < 3591.0 Then
            FldChr2 = 27.800318925630318
        Else
            FldChr2 = (FldLen4 + 30) / 129.17118
        End If
        ' Column C always gets the floor width.
        FldChr3 = 27.800318925630318
CHKA:
        OurNameChk()
CHKB:
        Rs8.Requery()
        Rs8.Index = "CODE"
        ' The factory's name, phone, fax and address come from the Rs8 row whose CODE equals MFA.
        ' With PrintLang "EN" the address spans two lines with the fax on the second. Otherwise
        ' phone and fax go on the name line and MADDB stays empty. If no row matches, the name and
        ' first address line are 60 spaces.
        Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            If PrintLang = "EN" Then
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) & Trim(Rs8.Fields("NAME2").Value) & " (TEL:" & Trim(Rs8.Fields("TEL1").Value) & ")"
                MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                MADDB = Rs8.Fields("ADD3").Value & Trim(Rs8.Fields("ADD4").Value) & " " & "(FAX:" & Trim(Rs8.Fields("FAX1").Value) & ")"
            Else
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) & " TEL:" & Trim(Rs8.Fields("TEL1").Value) & " FAX:" & Trim(Rs8.Fields("FAX1").Value)
                MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                MADDB = ""
            End If
        Else
            CSTMNAME = Space(60)
            MADDA = Space(60)
            MADDB = ""
        End If
        ' The folder C:\EXCEL-ODR\<PINO> is created when Dir finds no directory of that name. Any
        ' earlier sheet for this factory is deleted before the new one is built.
        If Trim(Dir("C:\EXCEL-ODR\" & PINO, FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-ODR\" & PINO)
        End If

        Rs1.Requery()
        Rs1.Index = "FCTY"
        Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
        ' When no row exists for MFA, nothing is written: FSTPRT is set to "STOP" and the form is
        ' restored to its normal size.
        If Rs1.EOF = False Then
            If ExcelVer > 10 Then
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX", FileAttribute.Normal)) <> "" Then
                    Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
                End If
            Else
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS", FileAttribute.Normal)) <> "" Then
                    Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")
                End If
            End If
CHKC:
            ' Page height in points depends on Version. PAGEREST tracks the height still free on
            ' the current page, and SignHeight adds up the heights of finished pages.
            QtyAll0 = "Y"
            If Version = "CN" Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 805
            End If
            LINH = 16.5
            PAGEREST = PAGEHIGH
            SignHeight = 0
            ' A new Excel instance and workbook are created, and the sheet's first three columns
            ' take the widths worked out above.
            oXL = New Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            oXL.Windows.Application.ActiveWindow.DisplayGridLines = False
            oSheet.Range("A1").ColumnWidth = FldChr1
            oSheet.Range("B1").ColumnWidth = FldChr2
            oSheet.Range("C1").ColumnWidth = FldChr3
            If FSTPRT <> "STOP" Then
                ' RowTrn is the last sheet row used and Pag is the current page number. Rect stays
                ' 1 until the first row is written, which selects the first-page titles.
                RowTrn = 0
                Rect = 1
                DD = 1   '用於記錄 progress bar 及 progress bar 本身為 long 整數, 不能以 2 位小數運算
                Pag = 1
                IX = 1
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
                While Rs1.EOF = False
                    ' TtlLin is rebuilt for each row: one base line, plus one for each non-blank
                    ' description after the first, plus the brand lines, with a minimum of 5.
                    TtlLin = 1
                    If Rs1("FCTY").Value = MFA Then
                        If ExcelVer < 10 Then
                            Text = "轉換工廠  " & MFA & "到 C:\EXCEL-ODR\" & PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLS"
                        Else
                            Text = "轉換工廠  " & MFA & "到 C:\EXCEL-ODR\" & PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLSX"
                        End If
CheckTutor:
                        If TutorStatus = "Y" Or TutorStatus = "X" Then
                            TutorQty = Rs1("QTY").Value
                        Else
                            TutorQty = Rs1("QTY").Value - Rs1("TSHQTY").Value
                        End If

                        ' Rows whose quantity to print is zero or less are skipped, though DD
                        ' still advances.
                        If TutorQty > 0 Then
                            MON = Rs1("OURNBR").Value
                            For IY = 1 To 10
                                If OptDes1.Checked Then
                                    DESVAR1 = "DESP" & Format(IY, "##")
                                Else
                                    DESVAR1 = "DES" & Format(IY, "##")
                                End If
                                If IY > 1 Then
                                    If Not IsDBNull(Rs1.Fields(DESVAR1)) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                        TtlLin += 1
                                    End If
                                End If
                            Next IY
SKBAND:
                            ' Here the brand text is measured without LENPCNT and compared with
                            ' the final FldLen4. Narrower text takes one extra line, text as wide
                            ' or wider takes two, and no brand text takes none.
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
                                If Text64.Text > 0 Then
                                    If CDbl(Text64.Text) < FldLen4 Then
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
                            TtlLin += BndLin
CHKBARCODE:
                            ' BarLin is 1 only when BARCODENBR holds non-blank text.
                            If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                                If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                    BarLin = 1
                                Else
                                    BarLin = 0
                                End If
                            Else
                                BarLin = 0
                            End If
                            BndLin = 0
                            TtlLin += BndLin
                            If TtlLin < 5 Then
                                TtlLin = 5
                            End If
                            ' The first printed row opens page 1. MTIT "0" gives the first-page
                            ' title, then the headings and the row are written, and MTIT becomes
                            ' "1" for later titles.
                            If Rect = 1 Then
                                If Pag = 1 Then
                                    MTIT = "0"
                                    If PrintLang = "EN" Then
                                        PicEngTitle()
                                    Else
                                        PicChtTitle()
                                    End If
                                Else
                                    MTIT = "1"
                                    If PrintLang = "EN" Then
                                        PicEngTitle()
                                    Else
                                        PicChtTitle()
                                    End If
                                End If
                                If PrintLang = "EN" Then
                                    PictureExcelTleEng()
                                Else
                                    PictureExcelTleCht()
                                End If
                                MTIT = "1"
                                PictureFldExcel()
                                Rect = Rect + 1
                                Rs1.MoveNext()
                                DD += 1
                            Else
                                ' A row fits when the free height is at least 15.2851 per line
                                ' plus 2.5 lines; with TtlLin 5 that needs 114.64. Otherwise a
                                ' footer row gets a height of 15.2851 plus the free height,
                                ' filling the rest of the page. For example, PAGEREST 60 gives
                                ' 75.2851. The next page then opens with a title and headings
                                ' before the row.
                                If PAGEREST >= 15.2851 * (TtlLin + 2.5) Then
                                    PictureFldExcel()
                                Else
                                    RowTrn += 1
                                    Range1 = "A" & RowTrn
                                    Range2 = "C" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 4
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = 10
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                    Pag += 1
                                    SignHeight = SignHeight + PAGEHIGH
                                    PAGEREST = PAGEHIGH
                                    MTIT = "1"
                                    If PrintLang = "EN" Then
                                        PicEngTitle()
                                    Else
                                        PicChtTitle()
                                    End If
                                    ' PAGTRN is set to "Y" before the headings are written on a
                                    ' new page.
                                    PAGTRN = "Y"
                                    If PrintLang = "EN" Then
                                        PictureExcelTleEng()
                                    Else
                                        PictureExcelTleCht()
                                    End If
                                    PictureFldExcel()
                                    Rect = Rect + 1
                                End If
                                Rs1.MoveNext()
                                DD += 1
                            End If
                        Else
                            Rs1.MoveNext()
                            DD += 1
                        End If
                    Else
                        ' DD goes back to 1 when the factory's rows end.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                        DD = 1
                    End If
                End While

                ' When FSTPRT is "STOP" here, the form is restored and closed and EXPALL is shown,
                ' and the workbook is not saved.
                If FSTPRT = "STOP" Then
                    Top = 0
                    Left = 0
                    Height = ScrRate * 6900
                    Width = ScrRate2 * 9600
                    Close()
                    EXPALL.Show()
                Else
                    ' Otherwise the closing section is written and the sheet is set to A4, with
                    ' margins in points and horizontal centring. It is saved as XLSX when ExcelVer
                    ' is above 10, else as XLS, and then Excel is closed and released.
                    If PrintLang = "EN" Then
                        OdrP2ForPictureEng()
                    Else
                        OdrP2ForPictureCht()
                    End If
                    Text = "EXCEL 現正與印表機溝通 !!   "
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 28.0
                    oSheet.PageSetup.RightMargin = 1.0#
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2
                    oSheet.PageSetup.CenterHorizontally = True
                    If ExcelVer > 10 Then
                        oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
                    Else
                        oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")
                    End If
                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing
                End If
            Else
                FSTPRT = "STOP"
                Top = 0
                Left = 0
                Height = ScrRate * 6900
                Width = ScrRate2 * 9600
            End If
        End If

    End Sub

End Class
