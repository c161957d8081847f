' Builds the cell values for one printed sub-line of the current Rs1 record and writes them, with
' font, borders and number formats, into one sheet row. The first sub-line sets the item number,
' the references and their format classes. Later sub-lines pick a description column by name, and
' when BndLin is above zero the last BndLin sub-lines carry brand text instead. Whichever sub-line
' carries the values calls Fld8Excel first, because FLD8 and SAMT come from it. The FLD fields,
' Fld2Nbr, Fld3Nbr, Rect, PAGEREST and the PAGTRN and PrintDlr flags are form state, so each call
' starts from what the previous call left.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes sub-line xxi (1 to TtlLin) of the current Rs1 record into sheet row RowTrn, across
    ''' columns A to J. FLD1 to FLD10, Fld2Nbr and Fld3Nbr are form fields. A branch that assigns
    ''' none of them leaves the values from the previous call in place.
    ''' </summary>
    Sub FldExcel2()

        '==============================' PRINT PROCESS '========================================
        LINH = 16.5 : RowTrn = RowTrn + 1
        ' Only the first sub-line sets FLD1 to FLD3 from the record and classifies the references.
        ' Fld2Nbr and Fld3Nbr are assigned nowhere else, so the formats chosen here are applied
        ' again to columns B and C on every later row of the same record, even when those rows
        ' write blank text.
        If xxi = 1 Then
            If CaseType = "ELLEVAN" And UCase(MCSTM) = "R001" Then
                ' For ELLEVAN with customer R001 (compared after UCase), the item shows as
                ' "(ITMREC)CSREC2" with no trailing period.
                FLD1 = "(" & Rs1.Fields("ITMREC").Value & ")" & Rs1.Fields("CSREC2").Value
            Else
                ' Format with "####" then "." turns 7 into "7.".
                If OptIndex1.Checked = True Then
                    FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                Else
                    ' When OptIndex1 is not checked, the ITMREC counter is numbered instead of
                    ' CSREC. Both use the same "####" then period layout.
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                End If
            End If

            ' OptNbr10 leaves both reference columns blank. Options 4 to 9 fill two columns. If no
            ' option is checked, PINBR is used alone.
            If OptNbr10.Checked = True Then
                ' The options are tested in a fixed order: OptNbr10 first, then OptNbr1 to
                ' OptNbr9. The first checked option decides, so OptNbr10 wins over any other
                ' checked option.
                FLD2 = "" : FLD3 = ""
            Else
                ' Options 1 to 3 fill only column B, with NBR, OURNBR or FCTYNBR, and clear column
                ' C.
                If OptNbr1.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value : FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value : FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD2 = Rs1.Fields("FCTYNBR").Value : FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                ' Options 4 to 6 put PINBR in column B and pair it with NBR,
                                ' OURNBR or FCTYNBR in column C.
                                FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("NBR").Value
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("OURNBR").Value
                                Else
                                    If OptNbr6.Checked = True Then
                                        FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            ' Options 7 to 9 pair two of NBR, OURNBR and FCTYNBR,
                                            ' in that order of precedence, without PINBR.
                                            FLD2 = Rs1.Fields("NBR").Value : FLD3 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs1.Fields("OURNBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                                                Else
                                                    FLD2 = Rs1.Fields("PINBR").Value : FLD3 = ""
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

            ' Only references that IsNumeric accepts get a zero-prefix class. The class picks a
            ' padded number format for column B, applied before the value is written. Anything
            ' else is CHR and gets no format.
            If IsNumeric(FLD2) Then
                ' The prefixes are tested longest first. "00000" also starts with "0000", "000",
                ' "00" and "0", so a shorter test placed earlier would capture it. For example,
                ' "00123" fails the five, four and three zero tests and gets NUM2.
                If Trim(Mid(FLD2, 1, 5)) = "00000" Then
                    Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD2, 1, 4)) = "0000" Then
                        Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD2, 1, 3)) = "000" Then
                            Fld2Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD2, 1, 2)) = "00" Then
                                Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD2, 1, 1)) = "0" Then
                                    Fld2Nbr = "NUM"
                                Else
                                    ' A numeric reference with no leading zero, such as "123",
                                    ' also counts as CHR. Column B then gets no number format from
                                    ' this method, and its display is left to the cell as it
                                    ' stands.
                                    Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Text that IsNumeric rejects, such as "AB-12", is CHR whatever its first
                ' characters are.
                Fld2Nbr = "CHR"
            End If

            ' Column C is classified the same way from FLD3. IsNumeric returns False for an empty
            ' string, so options that clear FLD3 always give CHR.
            If IsNumeric(FLD3) Then
                If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                    Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                        Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD3, 1, 3)) = "000" Then
                            Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD3, 1, 1)) = "0" Then
                                    Fld3Nbr = "NUM"
                                Else
                                    Fld3Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Fld3Nbr = "CHR"
            End If

            If NcmLin = 1 Then
                If CaseType = "ELLEVAN" Then
                    FLD4 = "(" & Trim(Rs1.Fields("NCMNBR").Value) & ")"
                End If
                ' For RT, Text59 is trimmed before the test, so " 1 " picks the tax number and " 2
                ' " picks the code number. Any other text falls through to the description choice.
                If CaseType = "RT" And Trim(Text59.Text) = "1" Then
                    FLD4 = "TAX NO: " & Rs1.Fields("NCMNBR").Value
                Else
                    If CaseType = "RT" And Trim(Text59.Text) = "2" Then
                        FLD4 = "CODE NO: " & Rs1.Fields("BARCODENBR").Value
                    Else
                        ' VELNETRO with "Y" shows the barcode text on the first line. Column D of
                        ' that row is also coloured red further down when NcmLin is 1.
                        If CaseType = "VELNETRO" And Trim(Text59.Text) = "Y" Then
                            FLD4 = "BARCODE NO: " & Rs1.Fields("BARCODENBR").Value
                        Else
                            ' This fallback uses the same language choice as the later lines:
                            ' OptWord1 reads DES1, OptWord2 reads DESE1, and anything else reads
                            ' DESP1.
                            If OptWord1.Checked = True Then
                                FLD4 = Trim(Rs1.Fields("DES1").Value)
                            Else
                                If OptWord2.Checked = True Then
                                    FLD4 = Trim(Rs1.Fields("DESE1").Value)
                                Else
                                    FLD4 = Trim(Rs1.Fields("DESP1").Value)
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Without the NcmLin line, the first sub-line always shows the first description
                ' column, whatever CaseType is.
                If OptWord1.Checked = True Then
                    FLD4 = Trim(Rs1.Fields("DES1").Value)
                Else
                    If OptWord2.Checked = True Then
                        FLD4 = Trim(Rs1.Fields("DESE1").Value)
                    Else
                        FLD4 = Trim(Rs1.Fields("DESP1").Value)
                    End If
                End If
            End If

            ' A record with a single sub-line must carry quantity, unit, price and amount on this
            ' row. With more sub-lines this row blanks them, and a later sub-line sets them.
            If TtlLin <= 1 Then
                ' The four PI forms always print QTY. Other forms print it unless OptKind2 is
                ' checked, which leaves the quantity cell empty.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    FLD5 = Rs1.Fields("QTY").Value
                Else
                    If OptKind2.Checked = True Then
                        FLD5 = ""
                    Else
                        FLD5 = Rs1.Fields("QTY").Value
                    End If
                End If
                ' Fld8Excel must run after the row is chosen and before FLD10 is set, because
                ' FLD10 copies the SAMT it produces. For PIEXCEL, PIFBND and PIBIG, each call also
                ' adds this row's volume and weight to TTMEA and TTGW. Any new path that calls it
                ' therefore changes those totals.
                FLD6 = Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Excel()
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    FLD9 = MDLR
                Else
                    FLD9 = ""
                End If
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    ' For the PI forms the amount column takes SAMT as Fld8Excel formatted it, for
                    ' example "120.00". The other forms show the QNTY/PACK text in that column
                    ' instead.
                    FLD10 = SAMT
                Else
                    ' AndAlso stops before comparing a DBNull with 0. The text is built only when
                    ' both QNTY and PACK are present and nonzero. For example, QNTY 12 and PACK
                    ' 0.5 give "12/0.500".
                    If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                    Else
                        ' A null or zero QNTY or PACK leaves the amount column blank, so no
                        ' half-built "12/" text is written.
                        FLD10 = ""
                    End If
                End If
            Else
                ' FLD7 and FLD9 are six spaces here. In the BndLin branch they are empty strings.
                FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
            End If

        End If

        ' BndLin counts the brand lines at the end of the record. When it is zero, description
        ' lines run up to TtlLin, and the last one carries the values.
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                ' When NcmLin is 1, the description column index lags one behind the line. For
                ' example, xxi 3 reads DES2, DESE2 or DESP2, and otherwise DES3. Format with "##"
                ' adds no padding, so the names are DES2 and not DES02.
                FLD1 = "" : FLD2 = "" : FLD3 = "" : If NcmLin = 1 Then
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi - 1, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi - 1, "##")
                        End If
                    End If
                Else
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' A null or blank description column leaves FLD1 to FLD3 empty. FLD4 to FLD10 then
                ' keep the previous call's values.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Only the last line (xxi = TtlLin) carries quantity, unit, price and amount.
                    ' Earlier description lines blank them.
                    If xxi < TtlLin Then
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    Else
                        ' On the last description line the values are filled in the same order as
                        ' on a single-line record, so Fld8Excel still runs before FLD10 takes
                        ' SAMT.
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD5 = Rs1.Fields("QTY").Value
                        Else
                            If OptKind2.Checked = True Then
                                FLD5 = ""
                            Else
                                FLD5 = Rs1.Fields("QTY").Value
                            End If
                        End If
                        ' This call comes after FLD5 and FLD6 are set, and FLD10 reads its SAMT on
                        ' the lines below.
                        FLD6 = Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Excel()
                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD9 = MDLR
                        Else
                            FLD9 = ""
                        End If
                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD10 = SAMT
                        Else
                            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        End If
                    End If
                End If
            End If
        Else
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = "" : FLD2 = "" : FLD3 = "" : If NcmLin = 1 Then
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi - 1, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi - 1, "##")
                        End If
                    End If
                Else
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' Unlike the BndLin 0 branch, every description line here blanks the value
                ' columns, and FLD7 and FLD9 become empty strings. The values are printed on a
                ' brand line instead.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Description lines before the brand lines blank every value column.
                    FLD4 = Trim(Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                End If
            End If
            If xxi > TtlLin - BndLin Then
                ' Brand lines never repeat the item number or the references.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                ' This is the first brand line, TtlLin - BndLin + 1.
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' When CaseType is ELBEFEN and the form is PIFBND, FBND in brackets
                        ' replaces the brand text. An empty FBND leaves the description blank.
                        If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                            If Trim(Rs1.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' The four parts are joined with single spaces after each is trimmed,
                            ' so a blank part leaves two spaces. For example, BRAND "K", an empty
                            ' MODELA, MODELB "Z" and YEA "2020" give "K  Z 2020".
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        End If
                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD5 = Rs1.Fields("QTY").Value
                        Else
                            If OptKind2.Checked = True Then
                                FLD5 = ""
                            Else
                                FLD5 = Rs1.Fields("QTY").Value
                            End If
                        End If
                        ' With one brand line, this row carries the values, so Fld8Excel runs here
                        ' before FLD10 takes SAMT.
                        FLD6 = Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Excel()
                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD9 = MDLR
                        Else
                            FLD9 = ""
                        End If

                        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                            FLD10 = SAMT
                        Else
                            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        End If
                    End If
                    ' With two brand lines, the first one sets only the description. It makes no
                    ' Fld8Excel call, and the values come on the next sub-line.
                    If BndLin = 2 Then
                        If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                            If Trim(Rs1.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                End If
                ' The second brand line, TtlLin - BndLin + 2, carries the values. For ELBEFEN with
                ' PIFBND it shows the same bracketed FBND text as the first brand line, not MODELB
                ' and YEA.
                If xxi = TtlLin - BndLin + 2 Then
                    If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                        If Trim(Rs1.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                    End If
                    If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                        FLD5 = Rs1.Fields("QTY").Value
                    Else
                        If OptKind2.Checked = True Then
                            FLD5 = ""
                        Else
                            FLD5 = Rs1.Fields("QTY").Value
                        End If
                    End If
                    ' This call comes before FLD10 is set from SAMT, so the amount belongs to this
                    ' record.
                    FLD6 = Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Excel()
                    If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                        FLD9 = MDLR
                    Else
                        FLD9 = ""
                    End If
                    If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                        FLD10 = SAMT
                    Else
                        If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                        Else
                            FLD10 = ""
                        End If
                    End If
                End If
            End If
        End If

        '==============================' PRINT PROCESS '========================================
        'PUT DATA INTO CELL
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = "TIMES NEW ROMAN" : oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
        ' The left edge of A and the right edge of J are drawn on every row, so the whole line
        ' block is framed.
        oXL.Range("A" & RowTrn).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range("J" & RowTrn).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        If xxi = TtlLin Then
            ' LineStyle 1 is a continuous line. It closes the block under the last line of the
            ' record.
            oXL.Range("A" & RowTrn, "J" & RowTrn).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If

        ' Every column from A to J is written on every call, so a blank FLD value empties its
        ' cell.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        ' The padded formats are set only for the NUM classes. CHR sets none, so the cell keeps
        ' whatever number format it already had.
        If Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Characters.Text = FLD2
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        ' Column C follows the same rule, using the class stored in Fld3Nbr.
        If Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld3Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld3Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Characters.Text = FLD3
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        ' Only column D of the first sub-line is turned red, and only for VELNETRO with the NcmLin
        ' line. Other rows and columns of the record are not affected.
        If xxi = 1 And CaseType = "VELNETRO" And NcmLin = 1 Then
            oXL.Range(Range1).Font.Color = Color.Red
        End If
        oXL.Range(Range1).Characters.Text = FLD4
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD5
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD6
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If

        ' Column G shows the dealer mark only when both flags are "Y", on Rect 1 of Pag 1, or on
        ' Rect 2 when NcmLin is 1. Every other row gets an empty cell.
        If PAGTRN = "Y" And PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            ' Rect grows by one after each record's last sub-line (see the end of this method), so
            ' these tests select rows by record count and page rather than by their content.
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD7
            Else
                If Rect = 2 And NcmLin = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If

        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
        End If
        ' The decimal option applies to the unit price. Any unlisted choice falls back to two
        ' decimals, so 12.5 shows as 12.50, or 12.500 with OptDci3.
        If OptDci0.Checked = True Then
            ' These patterns are the same ones Fld8Excel uses to format FLD8, so the cell format
            ' agrees with the text it receives.
            oXL.Range(Range1).NumberFormat = "##########"
        Else
            If OptDci1.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            Else
                If OptDci3.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                Else
                    If OptDci4.Checked = True Then
                        oXL.Range(Range1).NumberFormat = "####0.0000"
                    Else
                        oXL.Range(Range1).NumberFormat = "######0.00"
                    End If
                End If
            End If
        End If
        ' FLD8 is already formatted text from Fld8Excel. It is blank on rows that do not carry the
        ' values.
        oXL.Range(Range1).Value = FLD8
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If

        ' This test uses Or, while column G uses And. Both flags are reset to "N" here, so this
        ' block must stay after column G is written. Otherwise G would always see "N".
        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD9
            ' Because both flags are cleared after one row, they affect only the next row printed.
            ' For example, PAGTRN "Y" and PrintDlr "N" leave column G to the Rect and Pag tests,
            ' put FLD9 in column I, and then revert to those tests too.
            PAGTRN = "N" : PrintDlr = "N"
        Else
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD9
            Else
                If Rect = 2 And NcmLin = 1 Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        ' A numeric amount of 1234.5 shows as "1,234.50". Text such as "12/0.500" is not changed
        ' by the format.
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        ' FLD10 holds either the SAMT text, the QNTY/PACK text, or an empty string.
        oXL.Range(Range1).Value = FLD10
        If xxi = TtlLin Then : Rect = Rect + 1 : End If
        ' Each row uses LINH of PAGEREST. For example, three rows take 49.5.
        PAGEREST = PAGEREST - LINH
        '==============================' PRINT PROCESS '========================================

    End Sub

End Class
