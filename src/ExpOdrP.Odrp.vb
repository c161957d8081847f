' Exports the Rs1 order lines whose FCTY equals MFA to an Excel worksheet with ten columns, A to
' J, saved as MFA.XLS or MFA.XLSX under C:\EXCEL-ODR\PINO. Odrp first measures every printed field
' with g.MeasureString, lowering FONTSZ until the widest values fit the page width, and turns
' those widths into ColumnWidth values. It then writes titles, column headers and item rows
' through NoPicEngTitle/NoPicChtTitle, NoPicClmTleEng/Cht and FldKind, tracking RowTrn, PAGEREST,
' Pag and SignHeight to insert page footers. OdrP2 or OdrP2Eng then adds the closing block through
' OdrP2NoPic and OdrP2Line. These continue from the same counters and from the TAMT total, so they
' must run after the line loop.
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export for one MFA. When no line in the group has QTY above 0, no workbook is
    ''' created. When FSTPRT reads "STOP", the form closes without saving.
    ''' </summary>
    Sub Odrp()
        ' Reused as the loop counter for field indexes, for description numbers and, in the
        ' writing pass, for the row number inside one item.
        Dim I As Double
        Dim J As Double

        ' Form placement is scaled by ScrRate for height and by ScrRate2 for width. The same pair
        ' is used when the form is resized before it closes.
        Me.Top = 0 * ScrRate
        Me.Left = 0
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2

        OurNameChk()

        ' Requery refreshes the recordset before the seek. The CODE index must be set before
        ' Seek(MFA) positions on the matching record, and EOF after Seek means no record has that
        ' code.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MFA)

        ' Null fields are replaced with "" for adVarWChar and with 0 for every other type. This
        ' means the Trim calls and + concatenations below never see DBNull. Any non-text type,
        ' including a date, gets 0.
        If Not Rs8.EOF Then
            For I = 0 To Rs8.Fields.Count - 1
                If IsDBNull(Rs8.Fields(I).Value) = True Then
                    If Rs8.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs8.Fields(I).Value = ""
                    Else
                        Rs8.Fields(I).Value = 0
                    End If
                    ' Update runs after each replaced field, not once per record.
                    Rs8.Update()
                End If
            Next
            If PrintLang = "EN" Then
                ' The + operator concatenates these strings here. NAME2 follows NAME directly,
                ' with no separator, and the phone is added inside the literal " (TEL:" … ")"
                ' text.
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) + Trim(Rs8.Fields("NAME2").Value) + " (TEL:" + Trim(Rs8.Fields("TEL1").Value) + ")"
                MADDA = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                MADDB = Rs8.Fields("ADD3").Value & Trim(Rs8.Fields("ADD4").Value) & " " & "(FAX:" & Trim(Rs8.Fields("FAX1").Value) & ")"
            Else
                ' Outside English, phone and fax go on the name line and MADDB stays empty, so the
                ' address uses only ADD1 and ADD2.
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) + " TEL:" & Trim(Rs8.Fields("TEL1").Value) & " FAX:" & Trim(Rs8.Fields("FAX1").Value)
                MADDA = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                MADDB = ""
                ' Blank currency and CFTCBM settings are filled with defaults that depend on
                ' Version: "RMB" and "2" for CN, "NT$" and "1" otherwise. They are written back
                ' with Update, so the next export finds them already set.
                If IsDBNull(Rs8.Fields("CSTDLR").Value) = True Or Trim(Rs8.Fields("CSTDLR").Value) = "" Then
                    If Version = "CN" Then
                        Rs8.Fields("CSTDLR").Value = "RMB"
                    Else
                        Rs8.Fields("CSTDLR").Value = "NT$"
                    End If
                End If
                If IsDBNull(Rs8.Fields("CFTCBM").Value) = True Or Trim(Rs8.Fields("CFTCBM").Value) = "" Then
                    If Version = "CN" Then
                        Rs8.Fields("CFTCBM").Value = "2"
                    Else
                        Rs8.Fields("CFTCBM").Value = "1"
                    End If
                End If
                Rs8.Update()
            End If
        Else
            ' Without a matching record, the name and the first address line become 60 spaces
            ' instead of empty strings.
            CSTMNAME = Space(60)
            MADDA = Space(60)
            MADDB = ""
        End If

        ' Dir with FileAttribute.Directory returns an empty string when the folder is missing, so
        ' MkDir runs only the first time a PINO is exported.
        If Trim(Dir("C:\EXCEL-ODR\" + PINO, FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-ODR\" + PINO)
        End If

        ' Rs1 is positioned on the first line of this MFA through the FCTY index. The loops below
        ' rely on that index keeping all lines with one FCTY together, so that the first row that
        ' does not match ends the group.
        Rs1.Requery()
        Rs1.Index = "FCTY"
        Rs1.Seek(MFA)


        ' A workbook from an earlier export is deleted first. An ExcelVer above 10 selects the
        ' .XLSX name, otherwise .XLS, and SaveAs below applies the same rule.
        If Not Rs1.EOF Then
            If ExcelVer > 10 Then
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX", FileAttribute.Normal)) <> "" Then Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
            Else
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS", FileAttribute.Normal)) <> "" Then Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")
            End If

            ' QtyAll0 changes to "N" as soon as any line of this factory has QTY above 0. If every
            ' quantity is 0, no workbook is created for this factory.
            QtyAll0 = "Y"
            ' FONTSZ starts at 12 and only goes down in the sizing loop. FONTSZ2 stays at 12 and
            ' is the size used for the brand header rows.
            FONTNME = "TIMES NEW ROMAN"
            FONTSZ = 12
            FONTSZ2 = 12

            ' DifLen doubles as the loop control. The sizing loop repeats while DifLen is below
            ' 15, and it ends only when the spare width is at least 40 and each share, EaMLen, is
            ' at least 20.
            DifLen = 0

            ' Example outside CN: if the measured widths total 10000, DifLen is 11740 - 10000 - 40
            ' = 1700. With two number columns, EaMLen is Int(1700 / 7) = 242. That is at least 20,
            ' so DifLen stays at 1700 and the loop ends at this font size.
            Do While DifLen < 15
                ' Widths are measured in Times New Roman at the current FONTSZ. Every maximum is
                ' reset, so each pass measures the whole group again at the new size.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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


                ' LENPCNT scales widths for sizes above 9 and up to 12. For example, FONTSZ 12
                ' gives 12 / 9 = 1.333 and FONTSZ 10 gives 1.111; at 9 and below, widths are used
                ' unscaled.
                If FONTSZ <= 12 And FONTSZ > 9 Then
                    LENPCNT = FONTSZ / 9 * 1
                Else
                    LENPCNT = 1
                End If
                ' TAMT is rebuilt on every pass, so after the loop it holds the sum from the last
                ' pass. Each pass sums the same lines with the same rounding, so the font size
                ' does not change it.
                TAMT = 0

                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(MFA)

                ' Each matching row widens the running maxima. The first row with another FCTY
                ' jumps to EOF with MoveLast followed by MoveNext, which ends the scan.
                Do While Not Rs1.EOF
                    If Rs1.Fields("FCTY").Value = MFA Then
                        ' Nulls in the line are replaced in place, "" for adVarWChar and 0
                        ' otherwise, so that MeasureString, Trim and the arithmetic below receive
                        ' values. Unlike the Rs8 loop, no Update follows here.
                        For I = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(I).Value) = True Then
                                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs1.Fields(I).Value = ""
                                Else
                                    Rs1.Fields(I).Value = 0
                                End If
                            End If
                        Next

                        If Rs1.Fields("QTY").Value > 0 Then QtyAll0 = "N"

                        ' Column A holds CSREC when OptIndex1 is checked and ITMREC otherwise. A
                        ' trailing "." is measured with the value, and the width is scaled by 1.3
                        ' instead of LENPCNT. Text61 to Text611 only hold measured numbers, which
                        ' CDbl reads back.
                        If OptIndex1.Checked = True Then
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 * 1.3
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * 1.3
                        End If
                        If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)


                        ' The OptNbr options choose the number columns. OptNbr10 measures no
                        ' number field. OptNbr0 to OptNbr3 measure one field for column B and keep
                        ' FldLen3 at 0. OptNbr4 to OptNbr9 measure a pair of fields for columns B
                        ' and C.
                        If OptNbr10.Checked = True Then
                            FldLen2 = 0
                            FldLen3 = 0
                        End If
                        If OptNbr0.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr1.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr2.Checked = True Then
                            ' In the single-number options, only OURNBR is measured with a
                            ' trailing ".".
                            Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value & ".", XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr3.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr4.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr5.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr6.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr7.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr8.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr9.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If


                        ' Description lines DES1 to DES10 (or DESP1 to DESP10 when OptDes1 is
                        ' checked) share column D. Format(I, "##") gives "1" to "10", so the field
                        ' names have no leading zero. Null lines count as width 0.
                        For I = 1 To 10
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(I, "##")
                            Else
                                DESVAR1 = "DES" + Format(I, "##")
                            End If
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                                Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                            Else
                                Text64.Text = 0
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                        Next


                        ' With OptBnd1, the brand text BRAND+MODELA+MODELB+YEA also goes in column
                        ' D. If it is wider than the widest description and under 3600, it widens
                        ' column D as one line (BndLin 1). If it is 3600 or more, it is split into
                        ' BRAND+MODELA and MODELB+YEA, and only the wider half can widen the
                        ' column (BndLin 2).
                        If OptBnd1.Checked = True Then
                            If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                                Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT
                                Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                            Else
                                Text64.Text = 0
                                Text610.Text = 0
                                Text611.Text = 0

                            End If
                            If CDbl(Text64.Text) > FldLen4 Then
                                If CDbl(Text64.Text) < 3600 Then
                                    FldLen4 = CDbl(Text64.Text)
                                    BndLin = 1
                                Else
                                    BndLin = 2
                                    If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                                    If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        Else
                            BndLin = 0
                        End If

                        ' These are the quantity and unit widths. The 30 added here, and later to
                        ' the cost width, is a fixed margin on top of the measured text.
                        Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 * LENPCNT + 30

                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)

                        Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT

                        If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)

                        ' TAMT adds cost times quantity for each line. The cost is first rounded
                        ' to the chosen number of decimals by Format and read back by CDbl: none
                        ' for OptDci0, one for OptDci1, three for OptDci3, four for OptDci4,
                        ' otherwise two. The quantity is QTY with OptQty1, otherwise QTY minus
                        ' TSHQTY. Example: CST 12.3456 with OptDci3 becomes 12.346, and with QTY
                        ' 10 it adds 123.46. Under "CHOITEMPRT", only lines whose OTRB is "*" are
                        ' measured and summed.
                        If PRTFORM = "CHOITEMPRT" Then
                            If Rs1.Fields("OTRB").Value = "*" Then
                                If OptQty1.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value
                                    ElseIf OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                                    ElseIf OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                                    ElseIf OptDci4.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    ElseIf OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    ElseIf OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    ElseIf OptDci4.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    End If
                                End If
                            End If
                        Else
                            ' Outside CHOITEMPRT, every matching line is measured and summed with
                            ' the same rounding and quantity rules.
                            If OptQty1.Checked = True Then
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value
                                ElseIf OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                                ElseIf OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                                ElseIf OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                ElseIf OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                ElseIf OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                ElseIf OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                End If
                            End If
                        End If
                        ' FldLen7 is the widest cost text, which later sizes column H.
                        If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                        ' The amount width is measured on full QTY times unrounded CST, in the
                        ' grouped #,###,##0.00 format, plus 15 per cent. FldLen9 is the width of
                        ' the currency text MDLR, which is the same for every line.
                        Text68.Text = g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, "#,###,##0.00"), XFont).Width * 15 * LENPCNT * 1.15
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                        Text69.Text = g.MeasureString(MDLR, XFont).Width * 15 * LENPCNT
                        If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If

                Loop

                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2


                ' The usable width is 11000 for CN and 11740 otherwise, less a fixed 40. DifLen is
                ' the width left over, and it is negative when the fields do not fit.
                If Version = "CN" Then
                    DifLen = 11000 - TtlWidth - 40
                Else
                    DifLen = 11740 - TtlWidth - 40
                End If
                ' The spare width is split into shares of size EaMLen. Columns A to D get one
                ' share each and columns E to J half a share each. With two number columns that
                ' makes 4 + 6 / 2 = 7 shares. With one number column or none, column C gets
                ' nothing, which gives 3 + 3 = 6.
                If DifLen >= 40 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                    ' A share under 20 makes the font shrink by half a point, and DifLen is set to
                    ' 14 to force another pass.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                        DifLen = 14
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    ' When the spare width is under 40, the font also shrinks by 0.5. At 8 points
                    ' or less, FONTNME becomes "SMALL FONTS", while the measuring font XFont stays
                    ' Times New Roman.
                    DifLen = 0
                    If FONTSZ <= 8 Then FONTNME = "SMALL FONTS"

                    FONTSZ = FONTSZ - 0.5
                End If
            Loop
            ' Each FldChr value adds a column's share of the spare width to its measured width and
            ' divides the sum by 129.17118 to get the ColumnWidth set below.
            If QtyAll0 = "N" Then

                FldChr1 = (FldLen1 + EaMLen) / 129.17118
                FldChr2 = (FldLen2 + EaMLen) / 129.17118
                ' Column C keeps width 0 unless one of OptNbr4 to OptNbr9 is chosen.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    FldChr3 = (FldLen3 + EaMLen) / 129.17118
                Else
                    FldChr3 = 0
                End If

                FldChr4 = (FldLen4 + EaMLen) / 129.17118

                FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
                FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
                FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
                FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
                If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRBIG" Then
                    FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
                    FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
                Else
                    FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
                    FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
                End If
                ' PAGEHIGH is the row-height budget for one page: 734.855 for CN and 805
                ' otherwise. PAGEREST counts it down as rows are written, and LINH, 16.5, is the
                ' height of one item row.
                If Version = "CN" Then
                    PAGEHIGH = 734.855
                Else
                    PAGEHIGH = 805
                End If

                LINH = 16.5
                PAGEREST = PAGEHIGH

                ' SignHeight accumulates the brand row heights plus a full PAGEHIGH for each page
                ' break.
                SignHeight = 0

                ' A new Excel instance and workbook are created for each MFA, and only the first
                ' worksheet is used.
                oXL = New Microsoft.Office.Interop.Excel.Application
                oBook = oXL.Workbooks.Add
                oSheet = oBook.Worksheets(1)

                oXL.Windows.Application.ActiveWindow.DisplayGridlines = False

                'Set column width 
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

                ' EE1 receives the line total TAMT from the last sizing pass.
                EE1 = TAMT
                ' RowTrn is the last row written and starts at 0. DD is the progress number shown
                ' in the title bar. NowRec marks whether the first printed line has loaded its
                ' brand header yet.
                If FSTPRT <> "STOP" Then
                    RowTrn = 0
                    ' Rect is set to 1 here, and the page-start branch below runs whenever Rect is
                    ' 1 when a line is reached.
                    Rect = 1

                    DD = 1
                    Pag = 1

                    I = 1

                    NowRec = 1

                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                    Rs1.Seek(MFA)
                    ' OldBigC starts as the BRAND of the first row of the group, read right after
                    ' the seek, even if that row is later skipped for having no quantity.
                    OldBigC = Rs1.Fields("BRAND").Value
                    Do While Not Rs1.EOF

                        ' TtlLin counts the rows this item needs: one for the first description
                        ' line, one more for each further non-blank description, plus BndLin brand
                        ' rows and BarLin barcode rows.
                        TtlLin = 1
                        BarLin = 0
                        If Rs1.Fields("FCTY").Value = MFA Then

                            ' The title bar shows progress: the MFA, the target folder,
                            ' Rs1.RecordCount and the running number DD. The file name shown ends
                            ' in .XLS when ExcelVer is below 10 and in .XLSX otherwise.
                            If ExcelVer < 10 Then
                                Me.Text = "轉換工廠  " & MFA & "到 C:\EXCEL-ODR\" & PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLS"
                            Else
                                Me.Text = "轉換工廠  " & MFA & "到 C:\EXCEL-ODR\" & PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLSX"


                            End If


                            ' PrintQty follows the same OptQty1 rule as TAMT. Lines with nothing
                            ' left to print are skipped, but they still advance DD.
                            If OptQty1.Checked = True Then
                                PrintQty = Rs1.Fields("QTY").Value
                            Else
                                PrintQty = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                            End If

                            If PrintQty > 0 Then

                                ' Under "ODRBIG", a line with a non-blank BRAND fills BIGDES from
                                ' DESEN1 to DESEN10 of the Rs9 record whose CODE is that brand.
                                ' BIGLIN counts the non-blank entries. Any other line clears
                                ' BIGDES and sets BIGLIN to 0.
                                If ExpTableStru.PRTFORM = "ODRBIG" Then
                                    BigC = Rs1.Fields("BRAND").Value
                                    If Trim(BigC) <> "" Then
                                        ' The first printed line always loads its brand text and
                                        ' moves NowRec past 1.
                                        If NowRec = 1 Then
                                            Rs9.Requery()
                                            Rs9.Index = "CODE"
                                            Rs9.Seek(BigC)
                                            If Not Rs9.EOF Then

                                                ExpBrarorexA.BIGLIN = 0
                                                For J = 1 To 10

                                                    ExpBrarorexA.BIGDESVAR = "DESEN" & Format(J, "##")
                                                    If Not IsDBNull(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) AndAlso Trim(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) <> "" Then
                                                        ExpBrarorexA.BIGDES(J) = Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value
                                                        ExpBrarorexA.BIGLIN = ExpBrarorexA.BIGLIN + 1
                                                    Else
                                                        ExpBrarorexA.BIGDES(J) = ""
                                                    End If


                                                Next
                                            Else
                                                For J = 1 To 10
                                                    ExpBrarorexA.BIGDES(J) = ""
                                                Next
                                                ExpBrarorexA.BIGLIN = 0
                                            End If
                                            NowRec = NowRec + 1
                                        Else
                                            ' Later lines reload only when BRAND differs from
                                            ' OldBigC, which then takes the new brand. A line with
                                            ' the same brand clears BIGDES, so no header repeats.
                                            If Trim(OldBigC) <> Trim(BigC) Then

                                                Rs9.Requery()
                                                Rs9.Index = "CODE"
                                                Rs9.Seek(BigC)
                                                If Not Rs9.EOF Then

                                                    ExpBrarorexA.BIGLIN = 0
                                                    For J = 1 To 10

                                                        ExpBrarorexA.BIGDESVAR = "DESEN" & Format(J, "##")
                                                        If Not IsDBNull(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) AndAlso Trim(Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value) <> "" Then
                                                            ExpBrarorexA.BIGDES(J) = Rs9.Fields(ExpBrarorexA.BIGDESVAR).Value
                                                            ExpBrarorexA.BIGLIN = ExpBrarorexA.BIGLIN + 1
                                                        Else
                                                            ExpBrarorexA.BIGDES(J) = ""
                                                        End If


                                                    Next
                                                Else
                                                    For J = 1 To 10
                                                        ExpBrarorexA.BIGDES(J) = ""
                                                    Next
                                                    ExpBrarorexA.BIGLIN = 0
                                                End If

                                                OldBigC = Rs1.Fields("BRAND").Value
                                            Else

                                                For J = 1 To 10
                                                    ExpBrarorexA.BIGDES(J) = ""
                                                Next
                                                ExpBrarorexA.BIGLIN = 0

                                            End If

                                        End If
                                    Else

                                        For J = 1 To 10
                                            ExpBrarorexA.BIGDES(J) = ""
                                        Next
                                        ExpBrarorexA.BIGLIN = 0

                                    End If
                                Else
                                    For J = 1 To 10
                                        ExpBrarorexA.BIGDES(J) = ""
                                    Next
                                    ExpBrarorexA.BIGLIN = 0


                                End If

                                ' Each of DES2 to DES10 (or DESP2 to DESP10) that holds text adds
                                ' a row. The first description shares the item's first row.
                                For J = 1 To 10
                                    If OptDes1.Checked = True Then
                                        DESVAR1 = "DESP" + Format(J, "##")
                                    Else
                                        DESVAR1 = "DES" + Format(J, "##")
                                    End If
                                    If J > 1 Then
                                        If Not IsDBNull(Rs1.Fields(DESVAR1)) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                            TtlLin = TtlLin + 1
                                        End If
                                    End If

                                Next


                                ' The brand row count is decided again, this time on the width
                                ' without LENPCNT. A brand text narrower than FldLen4 takes one
                                ' row, a text at least as wide takes two, and no brand text takes
                                ' none.
                                If OptBnd1.Checked = True Then
                                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                        Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                        Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                                        Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                    Else
                                        Text64.Text = 0
                                        Text610.Text = 0
                                        Text611.Text = 0

                                    End If

                                    If CDbl(Text64.Text) > 0 Then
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


                                TtlLin = TtlLin + BndLin


                                ' A barcode row is added only for CaseType RT or VELNETRO when
                                ' Text57 is "Y", and only if the line has a non-blank BARCODENBR.
                                If CaseType = "RT" And Trim(Text57.Text) = "Y" Then
                                    If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                                        If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                            BarLin = 1
                                        End If
                                    End If
                                End If
                                If CaseType = "VELNETRO" And Trim(Text57.Text) = "Y" Then
                                    If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                                        If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                            BarLin = 1
                                        End If
                                    End If
                                End If
                                TtlLin = TtlLin + BarLin


                                ' At page start, page 1 gets the title with MTIT "0" and later
                                ' pages get MTIT "1". The column headers follow in the print
                                ' language.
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


                                    ' Each non-blank BIGDES entry becomes a merged row over A:J,
                                    ' with fill colour index 19 and left and right borders,
                                    ' 15.2851 high. That height is taken from PAGEREST and added
                                    ' to SignHeight. A blank entry after the first one draws a
                                    ' bottom border on Range1:Range2, which still holds the last
                                    ' brand row written.
                                    If ExpBrarorexA.BIGLIN > 0 Then
                                        For Bigi = 1 To 10

                                            If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then


                                                RowTrn = RowTrn + 1

                                                Range1 = "A" & CStr(RowTrn)
                                                Range2 = "J" & CStr(RowTrn)


                                                oXL.Range(Range1, Range2).Merge()
                                                oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                                oXL.Range(Range1).HorizontalAlignment = 1
                                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                oXL.Range(Range1).Font.Size = FONTSZ2
                                                oXL.Range(Range1).Font.Bold = False
                                                oXL.Range(Range1).VerticalAlignment = 3
                                                oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9

                                                oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                                oXL.Range(Range1).RowHeight = 15.2851

                                                oXL.Range(Range1).Text = ExpBrarorexA.BIGDES(Bigi)

                                                PAGEREST = PAGEREST - 15.2851
                                                SignHeight = SignHeight + 15.2851

                                            Else
                                                If Bigi > 1 Then
                                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                                End If
                                            End If
                                        Next
                                    End If

                                    ' After the page-start rows, the item is passed to FldKind
                                    ' with MTIT "1" and xxi taken from I.
                                    MTIT = "1"
                                    xxi = I
                                    FldKind()
                                    Rs1.MoveNext()
                                    DD = DD + 1
                                Else

                                    ' Otherwise, each of the item's TtlLin rows goes to FldKind
                                    ' with MTIT "2" and xxi set to the row number within the item,
                                    ' as long as a full LINH still fits in PAGEREST.
                                    For I = 1 To TtlLin
                                        xxi = I
                                        If PAGEREST >= LINH Then
                                            MTIT = "2"
                                            FldKind()
                                        Else
                                            I = I - 1
                                            xxi = I
                                            If PAGEREST < 0 Then PAGEREST = 0
                                            RowTrn = RowTrn + 1
                                            Range1 = "A" & CStr(RowTrn)
                                            Range2 = "J" & CStr(RowTrn)
                                            oXL.Range(Range1, Range2).Merge()
                                            oXL.Range(Range1).HorizontalAlignment = 3

                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                            oXL.Range(Range1).Font.Size = 10
                                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                                            oXL.Range(Range1).RowHeight = LINH + PAGEREST

                                            If PrintLang = "EN" Then
                                                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "  To be continued"
                                            Else
                                                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接下 頁"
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
                                            ' PAGTRN is set to "Y" after a page break and is not
                                            ' read in this method.
                                            PAGTRN = "Y"

                                            If PrintLang = "EN" Then
                                                NoPicClmTleEng()
                                            Else
                                                NoPicClmTleCht()
                                            End If

                                        End If
                                    Next I
                                    Rs1.MoveNext()
                                    DD = DD + 1

                                End If
                            Else
                                Rs1.MoveNext()
                                DD = DD + 1

                            End If
                        Else
                            ' The first row with another FCTY ends the group. MoveLast followed by
                            ' MoveNext leaves Rs1 at EOF, and DD is reset to 1.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                            DD = 1

                        End If
                    Loop

                    ' When FSTPRT reads "STOP" after the line loop, the form is resized and closed
                    ' and EXPALL is shown, without saving the workbook.
                    If FSTPRT = "STOP" Then
                        Me.Top = 0
                        Me.Left = 0
                        Me.Height = 6900 * ScrRate
                        Me.Width = 9600 * ScrRate2
                        Me.Close()
                        EXPALL.Show()

                    Else

                        ' The closing block continues from RowTrn and PAGEREST as the line loop
                        ' left them.
                        If PrintLang = "EN" Then
                            OdrP2Eng()
                        Else
                            OdrP2()
                        End If
                        Me.Text = "EXCEL 現正與印表機溝通 !!   "

                        ' The page is A4 and centred horizontally, with the margins given in
                        ' points.
                        oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
                        oSheet.DisplayPageBreaks = True
                        oSheet.PageSetup.LeftMargin = 28
                        oSheet.PageSetup.RightMargin = 1
                        oSheet.PageSetup.TopMargin = 28.8 * 1
                        oSheet.PageSetup.BottomMargin = 23.2
                        oSheet.PageSetup.CenterHorizontally = True

                        ' The save name follows the same ExcelVer rule as the earlier delete, so a
                        ' rerun replaces the file.
                        If ExcelVer > 10 Then
                            oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
                        Else
                            oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")

                        End If


                        ' The workbook is closed, Excel is quit and the oXL reference is set to
                        ' Nothing.
                        oBook.Close()
                        oXL.Quit()
                        oXL = Nothing

                    End If

                Else
                    ' FSTPRT was already "STOP", so no rows are written and the form closes without
                    ' creating a file.
                    FSTPRT = "STOP"
                    Me.Top = 0
                    Me.Left = 0
                    Me.Height = 6900 * ScrRate
                    Me.Width = 9600 * ScrRate2
                    Me.Close()
                    EXPALL.Show()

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
        ' This is the Chinese variant: Eng False selects the Chinese labels and the 標楷體 label
        ' font.
        OdrP2NoPic(False)
    End Sub

    Sub OdrP2Eng()
        ' This is the English variant, which Odrp calls when PrintLang is "EN".
        OdrP2NoPic(True)
    End Sub

    ''' <summary>
    ''' Eng selects the labels, the sign image name and the label font. Every written row goes
    ''' through OdrP2Line, which handles page breaks, so RowTrn, PAGEREST, Pag and SignHeight
    ''' continue from the line loop.
    ''' </summary>
    Private Sub OdrP2NoPic(ByVal Eng As Boolean)
        Dim I2 As Integer
        Dim PicExt As String
        ' HavePic starts empty and becomes "Y" only when both a picture record and a file are
        ' found. English uses ODRENSIGN; Chinese uses ORDERSAMPLE when TutorStatus is "Y" or "X",
        ' and ORDERSIGN otherwise.
        HavePic = ""
        If Eng Then
            LogoName = "ODRENSIGN"
        ElseIf TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "ORDERSAMPLE"
        Else
            LogoName = "ORDERSIGN"
        End If
        CallSignFile()
        ' The PICNAME record for LogoName gives the width and height scale factors and the left
        ' offset for the picture. The extensions are tried in the order .BMP, .PNG, .JPG, and the
        ' first file found wins.
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek(LogoName, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs29.EOF = False Then
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            For Each PicExt In New String() {".BMP", ".PNG", ".JPG"}
                If HavePic = "" And Trim(Dir("C:\JALMETRO\" & LogoName & PicExt)) <> "" Then
                    PicFileName = "C:\JALMETRO\" & LogoName & PicExt
                    HavePic = "Y"
                End If
            Next
        End If
        ' Rs29 and Conn29 are closed whether or not a record was found, and RsOp29 is set to "N"
        ' along with them.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"

        ' The discount OTAMT is ZZD per cent of TAMT. The tax is Text431 per cent of the
        ' discounted amount, times Text432. Math.Round rounds both to whole units, with halves
        ' going to even. Example: TAMT 10000 and ZZD 5 give OTAMT 500; Text431 5 and Text432 1
        ' give TaxAmt 475; with the other boxes at 0, LastOdrAmt is 9975. CDbl throws on a blank
        ' or non-numeric box, so every box read here must hold a number.
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
        ' Each amount row passes Need as LINH * 1.5, so a page break comes before it once less
        ' than one and a half rows of height remain.
        OdrP2Line(Eng, If(Eng, "ORDER AMOUNT :............... ", "訂單金額 :............... "), "  " & MDLR & Format(TAMT, "##,###,##0.00"), "F", 4, LINH * 1.5)
        If OTAMT > 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Discount : ", "折扣 : ") & Text70.Text), "- " & MDLR & Format(OTAMT, "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        If TaxAmt > 0 Then
            OdrP2Line(Eng, Trim(If(Eng, "Tax: Amount- " & Text831.Text & " Rate:", "應稅: 發票" & Text831.Text & " 稅率:") & Text832.Text), "+ " & MDLR & Format(TaxAmt, "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        ' Deductions and surcharges print when their label box (Text833, 835, 837 or 839) has text
        ' or their amount box (Text834, 836, 838 or 840) is non-zero.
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
        If CDbl(Text841.Text) <> 0 Then
            OdrP2Line(Eng, If(Eng, "Advance Payment :...............", "預付貨款 :..............."), "- " & MDLR & Format(CDbl(Text841.Text), "##,###,##0.00"), "F", 4, LINH * 1.5)
        End If
        ' The rule, total and V rows pass only LINH as Need, so they break later than the amount
        ' rows.
        OdrP2Line(Eng, "", "================", "F", 4, LINH)
        OdrP2Line(Eng, If(Eng, "Total Amount", "總金額"), " :............... " & MDLR & Format(LastOdrAmt, "##,###,##0.00"), "F", 4, LINH)
        OdrP2Line(Eng, "", "VVVVVVVVVVVVVVVV", "F", 4, LINH)
        ' A spacer row is reserved by advancing RowTrn and reducing PAGEREST without writing a
        ' cell, and no page check is made for it.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - LINH

        ' Shipping marks (Text82..Text811) beside side marks (Text812..Text821); a box holding
        ' the literal "Text8" counts as empty.
        For I2 = 2 To 11
            ' A box whose text is exactly "Text8" is cleared on the form itself, not only for this
            ' printout.
            If Trim(Controls("Text8" & I2).Text) = "Text8" Then Controls("Text8" & I2).Text = ""
            ' Names are built as "Text8" & (I2 + 10), because + binds tighter than &. So I2 = 2
            ' pairs Text82 with Text812, and I2 = 11 pairs Text811 with Text821. The heading row
            ' is written only with the I2 = 2 pair, so it appears only when that first pair has
            ' text.
            If Trim(Controls("Text8" & I2).Text) <> "" Or Trim(Controls("Text8" & I2 + 10).Text) <> "" Then
                If I2 = 2 Then OdrP2Line(Eng, If(Eng, "Shipping Mark:", "裝船嘜頭:"), If(Eng, " Side Mark:", " 側嘜:"), "E", 2, LINH)
                OdrP2Line(Eng, Controls("Text8" & I2).Text, Controls("Text8" & I2 + 10).Text, "E", 2, LINH)
            End If
        Next I2

        ' Terms Text73..Text731 under one heading; none print while Text71 holds "Text7".
        For I2 = 2 To 30
            ' The boxes read are "Text7" & (I2 + 1), that is Text73 to Text731, and one holding
            ' exactly "Text7" is cleared. On the first pass, a spacer row is skipped and the
            ' heading is written with Need LINH * 2, so at least two rows of height remain when it
            ' is placed.
            If Trim(Controls("Text7" & I2 + 1).Text) = "Text7" Then Controls("Text7" & I2 + 1).Text = ""
            If I2 = 2 Then
                RowTrn = RowTrn + 1
                PAGEREST = PAGEREST - LINH
                OdrP2Line(Eng, If(Eng, "Remark Terms :", "附註條款:"), "", "J", 2, LINH * 2)
            End If
            ' A term is written, merged over A:J, only when it has text and Text71 is not the
            ' literal "Text7".
            If Trim(Controls("Text7" & I2 + 1).Text) <> "" And Trim(Text71.Text) <> "Text7" Then
                OdrP2Line(Eng, Controls("Text7" & I2 + 1).Text, "", "J", 2, LINH)
            End If
        Next I2

        ' The sign image goes two rows below the last row, on a new page when it does not fit.
        If HavePic = "Y" Then
            ' The bitmap is opened only to read its pixel size and is disposed at once, which
            ' releases the file. OdrP2Line then reserves space with Need equal to the scaled
            ' picture height and forces a new page when PAGEREST is not above it, although the row
            ' it writes is only LINH high.
            Dim bm As New Bitmap(PicFileName)
            PicHeight = bm.Height
            PicWidth = bm.Width
            bm.Dispose()
            OdrP2Line(Eng, "", "", "J", 2, PicHeight * 15 / 15.2851 * PicrateH * 1.02)
            ' The picture is anchored at the top of the row after the reserved one, at left
            ' PicLeft, and sized by the PICERATEWIDTH and PICERATEHEIGHT factors. Both msoCTrue
            ' flags link the file and also save the picture with the document.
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
        ' The footer row absorbs the leftover height as LINH + PAGEREST, with a negative remainder
        ' treated as 0. Unlike the footer in Odrp, it has a top border, and no column headers
        ' follow the title.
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
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & If(Eng, "     To be Continued", "     接 下 頁")
            Pag = Pag + 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            If Eng Then NoPicEngTitle() Else NoPicChtTitle()
        End If
        ' TxtA uses 標楷體 in Chinese and Times New Roman in English, while TxtB always uses Times
        ' New Roman.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = LastA & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Align
        oXL.Range(Range1).Font.Name = If(Eng, "TIMES NEW ROMAN", "標楷體")
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = TxtA
        If LastA <> "J" Then
            ' The second range starts one column after LastA by character code: "F" gives "G" and
            ' "E" gives "F". It lies in the same row, so its height is already LINH.
            Range1 = Chr(Asc(LastA) + 1) & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Align
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Value = TxtB
        End If
        ' Each call takes exactly LINH from PAGEREST, whatever Need was. A footer's extra height
        ' is covered by the earlier reset of PAGEREST to PAGEHIGH.
        PAGEREST = PAGEREST - LINH
    End Sub

End Class
