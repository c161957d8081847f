' Turns the current record of the recordset Rs4 into one row of an Excel table in columns A to J,
' guided by the form's option buttons and by the row's place in its item. A selection phase fills
' the form-level buffers FLD1 to FLD10 from xxi, TtlLin, BndLin and NcmLin. An output phase then
' writes those buffers through oXL with alignment, borders and number formats, and that output
' code is the same for every row. The method shares RowTrn, Rect, PAGEREST, PAGTRN and PrintDlr
' with its caller, and advances or resets them here. Under RT with OptRmk0, a remark number can
' add a second sheet row or fill column B of the item's second row.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.CompilerServices

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes row xxi of the current Rs4 item at RowTrn + 1, plus one extra row in the RT remark
    ''' case. The code treats rows 1 to TtlLin as one item. Row 1 holds the index, the reference
    ''' numbers, and either the NCM/tax number (NcmLin = 1) or the first description. The middle
    ''' rows hold further descriptions, and the last BndLin rows hold brand text. Quantity, unit,
    ''' price and amount land on the item's last row. Row 1 must be written before the other rows of
    ''' the same item, because only that call sets NBRLINE, FldRmkNbr, Fld2Nbr and Fld3Nbr, which
    ''' later calls read for borders, number formats and the remark number. FLD1 to FLD10 are
    ''' form-level and keep their values between calls, so a later call changes only the fields its
    ''' branch assigns.
    ''' </summary>
    Sub ExcelFldKind2()

        ' Everything that identifies an item is decided only inside this block: the index in A,
        ' the numbers in B and C, their Fld2Nbr and Fld3Nbr classes, and the remark number. Every
        ' row handled by the later blocks sets FLD1 to FLD3 to empty text. So the identifying
        ' values appear only on the first sheet row of an item, apart from the remark number.
        If xxi = 1 Then
            ' For this case and customer R001, compared trimmed and upper-cased, the index reads
            ' "(SRCN)CSREC2" with no number formatting and no closing period. For example, SRCN 3
            ' and CSREC2 12 give "(3)12".
            If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                ' The case name must equal ELLEVAN exactly, but the customer code is trimmed and
                ' upper-cased first, so a stored " r001 " still selects this index. SRCN and
                ' CSREC2 are joined as read, without the Format call that the other index options
                ' use.
                FLD1 = "(" & Rs4("SRCN").Value & ")" & Rs4("CSREC2").Value
            Else
                ' The index options are tested in the order OptIndex1, then OptIndex0, then the
                ' fallback. CSREC therefore wins over SRCN if both buttons report checked, and
                ' ITMREC is used only when neither does.
                If OptIndex1.Checked = True Then
                    ' "####" rounds away any fraction and drops leading zeros, so 12 gives "12.".
                    ' A zero index formats to an empty string, which leaves only ".".
                    FLD1 = Format(Rs4("CSREC").Value, "####") & "."
                Else
                    If OptIndex0.Checked = True Then
                        FLD1 = Format(Rs4("SRCN").Value, "####") & "."
                    Else
                        ' ITMREC is the fallback counter. ITMREC 45 gives "45.", and 7.6 gives
                        ' "8." because "####" keeps no decimals and rounds the fraction away.
                        FLD1 = Format(Rs4("ITMREC").Value, "####") & "."
                    End If
                End If
            End If
            ' Cleared on every first row, so a remark number from the previous item is never
            ' carried into this one. Only the two-number options below set it again, and only for
            ' RT with OptRmk0.
            ExpTableStru.FldRmkNbr = ""
            ' OptNbr21 and OptNbr1 to OptNbr5 fill at most column B and leave C empty, so the item
            ' needs only one number row (NBRLINE "1"). OptNbr21 leaves both B and C blank.
            If OptNbr21.Checked = True Then
                ' NBRLINE is a text flag holding "1" or "2". The bottom-border tests further down
                ' compare it as text, and there "1" lets a one-row item close its own last row
                ' under RT with OptRmk0.
                NBRLINE = "1"
                FLD2 = ""
                FLD3 = ""
            Else
                If OptNbr1.Checked = True Then
                    ' OptNbr1 to OptNbr5 each put one record column in B and clear C. The options
                    ' are tested in this nested order, so the first checked option reached decides
                    ' the numbers.
                    NBRLINE = "1"
                    ' ExcelClmTleHks titles column B from the same options, so these columns must
                    ' stay matched with its labels. OptNbr1 puts CBCNBR under the reference
                    ' titles, OptNbr2 NBR under the OEM titles, OptNbr3 OURNBR under Our, OptNbr4
                    ' FCTYNBR under Maker, and OptNbr5 PINBR under Customer.
                    FLD2 = Rs4("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        NBRLINE = "1"
                        FLD2 = Rs4("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            NBRLINE = "1"
                            FLD2 = Rs4("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                NBRLINE = "1"
                                FLD2 = Rs4("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    NBRLINE = "1"
                                    FLD2 = Rs4("PINBR").Value
                                    FLD3 = ""
                                Else
                                    ' OptNbr6 to OptNbr20 fill both B and C. Under RT with
                                    ' OptRmk0, the second number is also copied to FldRmkNbr,
                                    ' NBRLINE becomes "2", and column C is later replaced by CCDE,
                                    ' so the second number moves to a row of its own. The border
                                    ' checks below read NBRLINE only under RT with OptRmk0.
                                    If OptNbr6.Checked = True Then
                                        ' OptNbr6 to OptNbr9 put CODENBR in B, and OptNbr10 to
                                        ' OptNbr13 put CBCNBR there; the header gives B the
                                        ' reference titles for all eight. Within each group of
                                        ' four, C follows the order NBR, OURNBR, FCTYNBR, PINBR.
                                        ' This matches the OEM, Our, Maker and Customer titles the
                                        ' header gives C for the same options.
                                        FLD2 = Rs4("CODENBR").Value

                                        FLD3 = Rs4("NBR").Value
                                        If ProSinMdl01.CaseType = "RT" Then
                                            If OptRmk0.Checked = True Then
                                                NBRLINE = "2"
                                                ExpTableStru.FldRmkNbr = Rs4("NBR").Value
                                            End If
                                        End If
                                    Else
                                        ' For OptNbr7 the remark copy is OURNBR, the same value
                                        ' just placed in C. Every two-number branch copies exactly
                                        ' its own C value into FldRmkNbr.
                                        If OptNbr7.Checked = True Then
                                            FLD2 = Rs4("CODENBR").Value
                                            FLD3 = Rs4("OURNBR").Value
                                            If ProSinMdl01.CaseType = "RT" Then
                                                If OptRmk0.Checked = True Then
                                                    NBRLINE = "2"
                                                    ExpTableStru.FldRmkNbr = Rs4("OURNBR").Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs4("CODENBR").Value
                                                FLD3 = Rs4("FCTYNBR").Value
                                                If ProSinMdl01.CaseType = "RT" Then
                                                    If OptRmk0.Checked = True Then
                                                        NBRLINE = "2"
                                                        ExpTableStru.FldRmkNbr = Rs4("FCTYNBR").Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs4("CODENBR").Value
                                                    FLD3 = Rs4("PINBR").Value
                                                    If ProSinMdl01.CaseType = "RT" Then
                                                        If OptRmk0.Checked = True Then
                                                            NBRLINE = "2"
                                                            ExpTableStru.FldRmkNbr = Rs4("PINBR").Value
                                                        End If
                                                    End If
                                                Else
                                                    ' OptNbr10 differs from OptNbr6 only in putting
                                                    ' CBCNBR instead of CODENBR in B. The second number
                                                    ' and its remark copy are the same NBR value.
                                                    If OptNbr10.Checked = True Then
                                                        FLD2 = Rs4("CBCNBR").Value
                                                        FLD3 = Rs4("NBR").Value
                                                        If ProSinMdl01.CaseType = "RT" Then
                                                            If OptRmk0.Checked = True Then
                                                                NBRLINE = "2"
                                                                ExpTableStru.FldRmkNbr = Rs4("NBR").Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD2 = Rs4("CBCNBR").Value
                                                            FLD3 = Rs4("OURNBR").Value
                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                If OptRmk0.Checked = True Then
                                                                    NBRLINE = "2"
                                                                    ExpTableStru.FldRmkNbr = Rs4("OURNBR").Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD2 = Rs4("CBCNBR").Value
                                                                FLD3 = Rs4("FCTYNBR").Value
                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                    If OptRmk0.Checked = True Then
                                                                        NBRLINE = "2"
                                                                        ExpTableStru.FldRmkNbr = Rs4("FCTYNBR").Value
                                                                    End If
                                                                End If

                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD2 = Rs4("CBCNBR").Value
                                                                    FLD3 = Rs4("PINBR").Value
                                                                    If ProSinMdl01.CaseType = "RT" Then
                                                                        If OptRmk0.Checked = True Then
                                                                            NBRLINE = "2"
                                                                            ExpTableStru.FldRmkNbr = Rs4("PINBR").Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If OptNbr14.Checked = True Then
                                                                        ' OptNbr14 to OptNbr19 pair two of NBR, OURNBR,
                                                                        ' FCTYNBR and PINBR, giving the six possible pairs.
                                                                        ' In each pair the value earlier in that order goes
                                                                        ' to B and the later one to C. The header labels B
                                                                        ' and C for these options with the matching OEM,
                                                                        ' Our, Maker and Customer titles.
                                                                        FLD2 = Rs4("NBR").Value
                                                                        FLD3 = Rs4("OURNBR").Value
                                                                        If ProSinMdl01.CaseType = "RT" Then
                                                                            If OptRmk0.Checked = True Then
                                                                                NBRLINE = "2"
                                                                                ExpTableStru.FldRmkNbr = Rs4("OURNBR").Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD2 = Rs4("NBR").Value
                                                                            FLD3 = Rs4("FCTYNBR").Value
                                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                                If OptRmk0.Checked = True Then
                                                                                    NBRLINE = "2"
                                                                                    ExpTableStru.FldRmkNbr = Rs4("FCTYNBR").Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD2 = Rs4("NBR").Value
                                                                                FLD3 = Rs4("PINBR").Value
                                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                                    If OptRmk0.Checked = True Then
                                                                                        NBRLINE = "2"
                                                                                        ExpTableStru.FldRmkNbr = Rs4("PINBR").Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                If OptNbr17.Checked = True Then
                                                                                    FLD2 = Rs4("OURNBR").Value
                                                                                    FLD3 = Rs4("FCTYNBR").Value
                                                                                    If ProSinMdl01.CaseType = "RT" Then
                                                                                        If OptRmk0.Checked = True Then
                                                                                            NBRLINE = "2"
                                                                                            ExpTableStru.FldRmkNbr = Rs4("FCTYNBR").Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD2 = Rs4("OURNBR").Value
                                                                                        FLD3 = Rs4("PINBR").Value
                                                                                        If ProSinMdl01.CaseType = "RT" Then
                                                                                            If OptRmk0.Checked = True Then
                                                                                                NBRLINE = "2"
                                                                                                ExpTableStru.FldRmkNbr = Rs4("PINBR").Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            FLD2 = Rs4("FCTYNBR").Value
                                                                                            FLD3 = Rs4("PINBR").Value
                                                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                                                If OptRmk0.Checked = True Then
                                                                                                    NBRLINE = "2"
                                                                                                    ExpTableStru.FldRmkNbr = Rs4("PINBR").Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            If OptNbr20.Checked = True Then
                                                                                                ' OptNbr20 is the only pair that shows both CODENBR
                                                                                                ' and CBCNBR. Under RT with OptRmk0, the CBCNBR
                                                                                                ' value in C is the one copied to the remark.
                                                                                                FLD2 = Rs4("CODENBR").Value
                                                                                                FLD3 = Rs4("CBCNBR").Value
                                                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked = True Then
                                                                                                        NBRLINE = "2"
                                                                                                        ExpTableStru.FldRmkNbr = Rs4("CBCNBR").Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                ' With no number option checked, column B gets
                                                                                                ' SASONBR for the SASOINV form and CODENBR
                                                                                                ' otherwise, and C stays empty.
                                                                                                NBRLINE = "1"
                                                                                                ' PRTFORM is compared with the literal SASOINV. Any
                                                                                                ' other value, including empty text, takes CODENBR.
                                                                                                If ExpTableStru.PRTFORM = "SASOINV" Then
                                                                                                    FLD2 = Rs4("SASONBR").Value
                                                                                                Else
                                                                                                    FLD2 = Rs4("CODENBR").Value
                                                                                                End If
                                                                                                FLD3 = ""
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
            ' Counts how many leading zeros, up to five, a numeric FLD2 starts with, so column B
            ' can get a number format that keeps them; Excel drops leading zeros from a value
            ' stored as a number. For example, "00123" fails the five-, four- and three-zero tests
            ' and matches "00", giving NUM2. The longest prefix is tested first. In the reverse
            ' order, "00000" would be classed as NUM. Non-numeric text, and numbers without a
            ' leading zero, are "CHR" and get no number format.
            If IsNumeric(FLD2) Then
                ' Mid returns the whole string when it is shorter than the requested length. So
                ' "0000" fails the five-zero test and is classed NUM4. IsNumeric also accepts text
                ' such as "0.5", which is classed NUM.
                If Trim(Mid(FLD2, 1, 5)) = "00000" Then
                    ' Only the first five characters are tested, so "0000001" also falls into
                    ' NUM5. No test looks for more than five zeros.
                    ExpTableStru.Fld2Nbr = "NUM5"
                ElseIf Trim(Mid(FLD2, 1, 4)) = "0000" Then
                    ExpTableStru.Fld2Nbr = "NUM4"
                ElseIf Trim(Mid(FLD2, 1, 3)) = "000" Then
                    ExpTableStru.Fld2Nbr = "NUM3"
                ElseIf Trim(Mid(FLD2, 1, 2)) = "00" Then
                    ExpTableStru.Fld2Nbr = "NUM2"
                ElseIf Trim(Mid(FLD2, 1, 1)) = "0" Then
                    ' "0123" fails the two-zero test on "01" and ends here as NUM. A lone "0" also
                    ' lands here, because every longer Mid returns just "0".
                    ExpTableStru.Fld2Nbr = "NUM"
                Else
                    ' Numeric text that starts with anything but "0" is CHR. "123", "-05" and "
                    ' 05" all land here; the last does because Trim turns its first character into
                    ' empty text.
                    ExpTableStru.Fld2Nbr = "CHR"
                End If
            Else
                ' Non-numeric text such as "AB-0012" lands here. So does the empty FLD2 set by
                ' OptNbr21, because IsNumeric is False for an empty string.
                ExpTableStru.Fld2Nbr = "CHR"
            End If

            ' This runs after FldRmkNbr has taken the second number and before FLD3 is classified.
            ' Column C therefore shows CCDE, and its number format follows CCDE rather than the
            ' number it replaced.
            If ProSinMdl01.CaseType = "RT" Then
                If OptRmk0.Checked = True Then
                    FLD3 = Rs4("CCDE").Value
                End If
            End If
            ' Same leading-zero classification as for FLD2, feeding column C's number format.
            If IsNumeric(FLD3) Then
                ' On the single-number options and OptNbr21, FLD3 is still empty here unless the
                ' RT swap above filled it with CCDE. An empty FLD3 is classed CHR, so C gets no
                ' number format.
                If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                    ExpTableStru.Fld3Nbr = "NUM5"
                ElseIf Trim(Mid(FLD3, 1, 4)) = "0000" Then
                    ExpTableStru.Fld3Nbr = "NUM4"
                ElseIf Trim(Mid(FLD3, 1, 3)) = "000" Then
                    ExpTableStru.Fld3Nbr = "NUM3"
                ElseIf Trim(Mid(FLD3, 1, 2)) = "00" Then
                    ExpTableStru.Fld3Nbr = "NUM2"
                ElseIf Trim(Mid(FLD3, 1, 1)) = "0" Then
                    ExpTableStru.Fld3Nbr = "NUM"
                Else
                    ExpTableStru.Fld3Nbr = "CHR"
                End If
            Else
                ExpTableStru.Fld3Nbr = "CHR"
            End If

            ' With NcmLin = 1 the first row shows the NCM number instead of a description, and
            ' descriptions start on row 2. RT prints "TAX NO: " followed by the raw value. Other
            ' cases wrap the trimmed value in parentheses, e.g. "(8708.99)".
            If NcmLin = 1 Then

                If ProSinMdl01.CaseType = "RT" Then
                    ' On the RT path NCMNBR is not trimmed, unlike the parenthesised form below,
                    ' so trailing spaces in the field stay after "TAX NO: ".
                    FLD4 = "TAX NO: " & Rs4("NCMNBR").Value
                Else
                    FLD4 = "(" & Trim(Rs4("NCMNBR").Value) & ")"
                End If
            Else
                ' The description column follows OptDes0, OptDes1, OptDes2 or the default, with
                ' SASOINV reading SDES in place of DESE. Continuation rows build the same column
                ' names with a row number appended.
                If OptDes0.Checked = True Then
                    ' OptDes0 is tested first, so DESP wins over the other description sets if
                    ' more than one option reports checked. The choice between SDES and DESE
                    ' depends on PRTFORM only under OptDes1.
                    FLD4 = Rs4("DESP1").Value
                Else
                    If OptDes1.Checked = True Then
                        If ExpTableStru.PRTFORM = "SASOINV" Then
                            FLD4 = Rs4("SDES1").Value
                        Else
                            FLD4 = Rs4("DESE1").Value
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            FLD4 = Rs4("DESC1").Value
                        Else
                            FLD4 = Rs4("DES1").Value
                        End If
                    End If
                End If
            End If
            ' A leading "=" would make Excel treat the text as a formula, so it is replaced by
            ' "-". The result is also cut to 30 characters: "-" plus 29 more. For example, "=SET
            ' OF 4" becomes "-SET OF 4". The same guard recurs on later rows.
            If Trim(Mid(FLD4, 1, 1)) = "=" Then
                ' Only text starting with "=" is cut. A 50-character description that begins with
                ' "=" comes out at 30 characters, while one without "=" keeps its full length. A
                ' leading space before the "=" keeps the text from being caught, because Trim
                ' turns that first character into empty text.
                FLD4 = "-" & Mid(FLD4, 2, 29)
            End If

            ' A one-row item carries quantity, unit, prices and amount on this row. A longer item
            ' gets blanks here, with six spaces in G and I, and its values are written on its last
            ' row.
            If TtlLin <= 1 Then
                ' PRCEXCEL leaves the quantity, the second MDLR and the amount empty, but still
                ' shows the unit and the unit price.
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                    FLD5 = ""
                Else
                    ' The quantity is passed through as read from PSHQTY, and column E gets no
                    ' number format.
                    FLD5 = Rs4("PSHQTY").Value
                End If
                ' OptKind1 pairs CUNIT with the UPCBC price. Every other kind uses UNIT.
                If OptKind1.Checked = True Then
                    FLD6 = Rs4("CUNIT").Value
                Else
                    FLD6 = Rs4("UNIT").Value
                End If
                ' MDLR fills G here. Whether it is shown is decided when G is written, by the
                ' PAGTRN, PrintDlr, Rect and Pag test.
                FLD7 = ExpTableStru.MDLR
                ' Price column by option: OptKind1 uses UPCBC, OptKind3 uses QUP, Optkind4 uses
                ' UPUDR, and otherwise SASOINV uses UPBRANCH and every other form uses UPINV.
                ' Decimals by option: OptDci0 none, OptDci1 one, OptDci3 three, OptDci4 four,
                ' otherwise two. MQUP is parsed back from the formatted text, so the amount is
                ' computed from the price as printed. For example, UPINV 1.2345 at two decimals
                ' gives FLD8 "1.23" and MQUP 1.23. Format and CDbl both follow the current
                ' culture, so the decimal separator survives the round trip.
                If OptKind1.Checked = True Then
                    ' OptDci0 rounds to a whole number: UPCBC 12.6 gives "13" and MQUP 13. This
                    ' path reads the text back with Val, not CDbl. A zero price formats to empty
                    ' text under "#" placeholders, and Val turns that into 0, where CDbl would
                    ' raise an error on empty text.
                    If OptDci0.Checked = True Then
                        FLD8 = Format(Rs4("UPCBC").Value, "##########")
                        ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked = True Then
                            ' One decimal, with a units digit always printed: UPCBC 0.26 gives
                            ' "0.3" and MQUP 0.3, so 100 units come to "30.00".
                            FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then
                                ' Three decimals: UPCBC 2.0004 gives "2.000" and MQUP 2.
                                FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then
                                    ' Four decimals: UPCBC 0.123456 gives "0.1235" and MQUP
                                    ' 0.1235.
                                    FLD8 = Format(Rs4("UPCBC").Value, "####0.0000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "####0.0000"))
                                Else

                                    ' Two decimals is the fallback when none of OptDci0, OptDci1,
                                    ' OptDci3 or OptDci4 is checked. UPCBC 7 gives "7.00" and MQUP
                                    ' 7.
                                    FLD8 = Format(Rs4("UPCBC").Value, "######0.00")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' OptKind3 is reached only when OptKind1 is not checked, so UPCBC takes
                    ' priority over QUP.
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            ' QUP 0.4 rounds to zero, and "##########" prints no digit for zero.
                            ' FLD8 is therefore empty, Val gives MQUP 0, and the amount becomes
                            ' "0.00".
                            FLD8 = Format(Rs4("QUP").Value, "##########")
                            ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                ' QUP 1.04 at one decimal gives "1.0" and MQUP 1. With PSHQTY 10
                                ' the amount is then "10.00", not 10.40.
                                FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    ' QUP 0.0004 at three decimals gives "0.000". The "0" before
                                    ' the point always prints a units digit, so on every path
                                    ' except OptDci0 CDbl receives a number.
                                    FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        ' QUP 1.00006 at four decimals gives "1.0001" and MQUP
                                        ' 1.0001.
                                        FLD8 = Format(Rs4("QUP").Value, "####0.0000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "####0.0000"))
                                    Else
                                        ' QUP 3.456 at two decimals gives "3.46" and MQUP 3.46.
                                        FLD8 = Format(Rs4("QUP").Value, "######0.00")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Optkind4 is reached only when neither OptKind1 nor OptKind3 is checked,
                        ' and its prices come from UPUDR.
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                ' UPUDR 99.7 with no decimals gives "100" and MQUP 100.
                                FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4("UPUDR").Value, "######0.00")
                                            ' UPUDR 19.999 at two decimals gives "20.00", so MQUP
                                            ' is 20 and the amount is computed from 20.
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' With no kind option checked, PRTFORM picks the price column. SASOINV
                            ' takes UPBRANCH; it is the same form that reads SASONBR and the SDES
                            ' descriptions in this method.
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4("UPBRANCH").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("UPBRANCH").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4("UPBRANCH").Value, "#######0.0")
                                        ' UPBRANCH 0.06 at one decimal gives "0.1" and MQUP 0.1.
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4("UPBRANCH").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4("UPBRANCH").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "####0.0000"))
                                            Else
                                                ' UPBRANCH 12 at two decimals gives "12.00" and MQUP
                                                ' 12.
                                                FLD8 = Format(Rs4("UPBRANCH").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    ' UPINV is the price for every form other than SASOINV when no
                                    ' kind option is checked. UPINV 3.4 with no decimals gives "3"
                                    ' and MQUP 3.
                                    FLD8 = Format(Rs4("UPINV").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4("UPINV").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4("UPINV").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                    FLD9 = ""
                    FLD10 = ""
                Else
                    FLD9 = ExpTableStru.MDLR
                    ' The amount is the rounded unit price times PSHQTY, fixed to two decimals.
                    ' With MQUP 1.23 and quantity 100, FLD10 is "123.00", not the 123.45 the
                    ' stored price 1.2345 would give.
                    FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                End If
            Else
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space(6)
                FLD8 = ""
                FLD9 = Space(6)
                FLD10 = ""
            End If

        End If

        ' BndLin is the number of brand rows at the end of the item. With none, rows 2 to TtlLin
        ' are description rows, and the last of them also takes quantity, prices and amount.
        If BndLin = 0 Then
            ' Row 1 is outside this range, so a one-row item does no description lookup and keeps
            ' the fields set in the xxi = 1 block.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' Description columns are numbered by row. With NcmLin = 1 the first row used the
                ' NCM number, so row xxi reads description xxi - 1. For example, row 3 with
                ' OptDes0 reads DESP2, or DESP3 without the NCM row. "##" writes no leading zero,
                ' so row 10 reads DESP10, or DESP9 with the NCM row.
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        ' On row 2 of an item with an NCM line, Format(1, "##") gives "1". The row
                        ' therefore reads DESP1, the first description, which row 1 gave up to the
                        ' NCM text.
                        DESVAR1 = "DESP" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                ' SDES replaces DESE only on SASOINV, the same choice row 1 makes
                                ' between SDES1 and DESE1.
                                DESVAR1 = "SDES" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(xxi - 1, "##")
                            Else
                                ' DES is the description set used when no description option is
                                ' checked.
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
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
                End If
                ' Both tests are needed, and in this order. Trim on a DBNull value would fail a
                ' string conversion, and AndAlso stops before reaching it.
                If Not IsDBNull(Rs4(DESVAR1).Value) AndAlso Trim(Rs4(DESVAR1).Value) <> "" Then
                    ' Rows before the last carry only description text. The last row also carries
                    ' quantity, unit, price and amount.
                    If xxi < TtlLin Then
                        ' With TtlLin 4 and no brand rows, rows 2 and 3 take this branch. Row 4
                        ' takes the Else branch, which adds the values.
                        FLD4 = Rs4(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        ' This is the item's last row, so the description shares it with quantity,
                        ' unit, price and amount.
                        FLD4 = Rs4(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD5 = ""
                        Else
                            ' PRCEXCEL leaves the quantity empty here, as on row 1. Other forms
                            ' pass PSHQTY through unchanged.
                            FLD5 = Rs4("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4("CUNIT").Value
                        Else
                            FLD6 = Rs4("UNIT").Value
                        End If
                        ' On this row the dealer code depends on Rect. With Rect 1, FLD7 holds
                        ' MDLR and PrintDlr "Y" makes G show it. Otherwise FLD7 is empty and
                        ' PrintDlr is "N", so G stays empty whatever the page test decides.
                        If Rect = 1 Then
                            FLD7 = ExpTableStru.MDLR
                            PrintDlr = "Y"
                        Else
                            FLD7 = ""
                            PrintDlr = "N"
                        End If
                        ' Same price column and decimals rule as on row 1. MQUP is refreshed here,
                        ' so the amount on this row uses the price printed on this row.
                        If OptKind1.Checked = True Then
                            ' Same option order and formats as on row 1: UPCBC 5.5551 at two
                            ' decimals gives "5.56".
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    ' UPCBC 4.96 at one decimal gives "5.0", so MQUP is 5.
                                    FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        ' UPUDR 0.4 with no decimals gives empty text, and Val
                                        ' makes MQUP 0, as on row 1.
                                        FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If ExpTableStru.PRTFORM = "SASOINV" Then
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4("UPBRANCH").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4("UPBRANCH").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4("UPBRANCH").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4("UPBRANCH").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4("UPBRANCH").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4("UPINV").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4("UPINV").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4("UPINV").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            If Rect = 1 Then
                                FLD9 = ExpTableStru.MDLR
                                PrintDlr = "Y"
                            Else
                                FLD9 = ""
                                PrintDlr = "N"
                            End If
                            ' MQUP 2.5 and PSHQTY 4 give "10.00". The MQUP used is the one set a
                            ' few lines above in this same call.
                            FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If
        Else
            ' With brand rows present, description rows run from 2 to TtlLin - BndLin. For TtlLin
            ' 3 and BndLin 2 that range is 2 to 1, which is empty, so row 1 is followed directly
            ' by the two brand rows.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' Same column-name rule as in the branch without brand rows. With NcmLin = 1, row
                ' xxi reads description xxi - 1.
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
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
                End If
                ' Same null-then-blank test as above. AndAlso keeps Trim from ever seeing DBNull.
                If Not IsDBNull(Rs4(DESVAR1).Value) AndAlso Trim(Rs4(DESVAR1).Value) <> "" Then
                    FLD4 = Rs4(DESVAR1).Value
                    If Trim(Mid(FLD4, 1, 1)) = "=" Then
                        FLD4 = "-" & Mid(FLD4, 2, 29)
                    End If
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            ' The last BndLin rows are brand rows. With TtlLin 5 and BndLin 2, rows 2 and 3 are
            ' descriptions and rows 4 and 5 are brand rows. With BndLin 1, rows 2 to 4 are
            ' descriptions and row 5 is the brand row.
            If xxi > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' First brand row. With BndLin = 1 it holds the full brand text and all the
                ' values. With BndLin = 2 it holds only BRAND and MODELA. Its other fields keep
                ' the blanks set on the earlier rows of the item, and the values move to the
                ' second brand row.
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' For ELBEFEN on the PIFBND form, the brand row shows "[FBND] BRAND", e.g.
                        ' FBND "XYZ" gives "[XYZ] BRAND", or nothing when FBND is blank.
                        If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            ' On the PIFBND path for ELBEFEN, BRAND, MODELA, MODELB and YEA are
                            ' not read at all, and FBND alone makes the text.
                            If Trim(Rs4("FBND").Value) <> "" Then
                                ' FBND is trimmed in both the test and the text, so a value of
                                ' only spaces counts as blank.
                                FLD4 = "[" & Trim(Rs4("FBND").Value) & "] " & "BRAND"
                            Else
                                FLD4 = ""

                            End If
                        Else

                            ' The parts are trimmed and joined with single spaces, so an empty
                            ' part leaves a double space in the text.
                            FLD4 = Trim(Rs4("BRAND").Value) & " " & _
                                    Trim(Rs4("MODELA").Value) & " " & _
                                    Trim(Rs4("MODELB").Value) & " " & _
                                    Trim(Rs4("YEA").Value)

                        End If
                        ' The guard runs on the finished brand text, so a BRAND value starting
                        ' with "=" is changed too. For example, "=X M1 B7 09" becomes "-X M1 B7
                        ' 09".
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD5 = ""
                        Else
                            FLD5 = Rs4("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4("CUNIT").Value
                        Else
                            FLD6 = Rs4("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        PrintDlr = "Y"
                        ' Same price column and decimals rule as on row 1. MQUP is set again
                        ' before the amount is computed.
                        If OptKind1.Checked = True Then
                            ' The price rules repeat those of row 1: with OptDci1, UPCBC 9.04
                            ' gives "9.0" and MQUP 9.
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4("QUP").Value, "######0.00")
                                                ' QUP 6.666 at two decimals gives "6.67" and MQUP
                                                ' 6.67.
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If ExpTableStru.PRTFORM = "SASOINV" Then
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4("UPBRANCH").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4("UPBRANCH").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4("UPBRANCH").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4("UPBRANCH").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4("UPBRANCH").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If

                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4("UPINV").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4("UPINV").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4("UPINV").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            ' PSHQTY 12 with MQUP 0.75 gives "9.00".
                            FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                        End If
                    End If
                    ' Only FLD4 is set here. The fields from FLD5 on keep the blanks written on
                    ' the item's earlier rows.
                    If BndLin = 2 Then
                        ' For ELBEFEN on PIFBND, both brand rows end up with the same "[FBND]
                        ' BRAND" text, because the second-row block below builds it again.
                        If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            If Trim(Rs4("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs4("FBND").Value) & "] " & "BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' For example, BRAND "BR" and MODELA "M1" give "BR M1". MODELB and YEA
                            ' follow on the next row.
                            FLD4 = Trim(Rs4("BRAND").Value) & " " & _
                            Trim(Rs4("MODELA").Value)
                        End If
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                    End If
                End If
                ' With BndLin = 2 this is the item's last row, so it gets MODELB and YEA plus all
                ' the values. With BndLin = 1 this index would be TtlLin + 1.
                If xxi = TtlLin - BndLin + 2 Then
                    If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                        If Trim(Rs4("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(Rs4("FBND").Value) & "] " & "BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' Continues the brand text, e.g. MODELB "B7" and YEA "09" give "B7 09".
                        FLD4 = Trim(Rs4("MODELB").Value) & " " & _
                        Trim(Rs4("YEA").Value)
                    End If

                    If Trim(Mid(FLD4, 1, 1)) = "=" Then
                        FLD4 = "-" & Mid(FLD4, 2, 29)
                    End If
                    If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                        FLD5 = ""
                    Else
                        ' For an item with two brand rows, quantity, unit, price and amount are
                        ' filled only on this row. The first brand row left FLD5 onward as the
                        ' earlier rows set them.
                        FLD5 = Rs4("PSHQTY").Value
                    End If
                    If OptKind1.Checked = True Then
                        FLD6 = Rs4("CUNIT").Value
                    Else
                        FLD6 = Rs4("UNIT").Value
                    End If
                    ' As on a single brand row, MDLR is set and PrintDlr is forced to "Y" with no
                    ' Rect test.
                    FLD7 = ExpTableStru.MDLR
                    PrintDlr = "Y"
                    ' Same price column and decimals rule as on row 1. MQUP is set again before
                    ' the amount below.
                    If OptKind1.Checked = True Then
                        ' UPCBC 10 with OptDci4 gives "10.0000" and MQUP 10.
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs4("UPCBC").Value, "##########")
                            ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs4("UPCBC").Value, "####0.0000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "####0.0000"))
                                    Else
                                        FLD8 = Format(Rs4("UPCBC").Value, "######0.00")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4("QUP").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4("QUP").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4("QUP").Value, "######0.00")
                                            ' QUP 2.349 at two decimals gives "2.35" and MQUP
                                            ' 2.35.
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4("UPUDR").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4("UPUDR").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ExpTableStru.PRTFORM = "SASOINV" Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4("UPBRANCH").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPBRANCH").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4("UPBRANCH").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4("UPBRANCH").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4("UPBRANCH").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4("UPBRANCH").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPBRANCH").Value, "######0.00"))
                                                End If
                                            End If

                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' PRCEXCEL leaves the currency and amount empty on the values row as well.
                    ' Otherwise the amount is rounded price times PSHQTY at two decimals.
                    If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                        FLD9 = ""
                        FLD10 = ""
                    Else
                        FLD9 = ExpTableStru.MDLR
                        ' MQUP 0.1235 and PSHQTY 3 give 0.3705, which prints as "0.37".
                        FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If
        ' On entry RowTrn is the last row already used. It is advanced before writing, so
        ' afterwards it points at this row, and the extra remark row below advances it again.
        RowTrn = RowTrn + 1
        ' LINH is also the amount PAGEREST is reduced by after this row, so the row height and the
        ' page accounting stay in step.
        oXL.Range("A" & RowTrn, "J" & RowTrn).RowHeight = LINH
        ' Font and vertical alignment go on the whole A:J range with one call each. Horizontal
        ' alignment, borders and values are then set cell by cell.
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "J" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3                  'Alignment
        ' Style 3 on the right edges between columns and style 9 on A's left edge repeat the frame
        ' ExcelClmTleHks draws for the header row, so item rows line up under it.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
        ' The bottom border (style 1, continuous) goes on the item's last row. Under RT with
        ' OptRmk0, a one-row item whose NBRLINE is "2" gets no bottom border here. The remark row
        ' added below, when FldRmkNbr is not blank, carries it instead. The same rule repeats for
        ' every column.
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                ' A multi-row item always closes on its last row, even with NBRLINE "2". Its
                ' remark goes into column B of row 2 inside the item, not onto an extra row.
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                ' Without OptRmk0, every item closes on its own last row whatever NBRLINE holds.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        oXL.Range(Range1).value = FLD1

        ' Field 2
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2                  'Alignment
        ' Column B gets as many leading zero placeholders as FLD2 had leading zeros. The format is
        ' chosen on row 1 and reused on every later row of the item. CHR leaves the cell's
        ' existing format unchanged.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else


            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If


        End If
        oXL.Range(Range1).Text = FLD2


        ' Field 3

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If ExpTableStru.Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf ExpTableStru.Fld3Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf ExpTableStru.Fld3Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf ExpTableStru.Fld3Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf ExpTableStru.Fld3Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else

            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If

        End If
        oXL.Range(Range1).Text = FLD3


        ' Field 4

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        oXL.Range(Range1).Text = FLD4

        ' Field 5

        Range1 = "E" & RowTrn
        ' E gets no right border, so no divider is drawn between quantity and unit. F's right edge
        ' closes the pair, in line with the E:F merge in the header row.
        oXL.Range(Range1).HorizontalAlignment = 4
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        oXL.Range(Range1).value = FLD5

        ' Field 6
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else

            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If

        End If
        oXL.Range(Range1).value = FLD6


        ' Field 7
        Range1 = "G" & RowTrn
        ' G also gets no right border, so G and H read as one block under the merged G:H price
        ' header.
        oXL.Range(Range1).HorizontalAlignment = 4
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        ' G prints FLD7 when PAGTRN or PrintDlr is "Y", or on page 1 while Rect is 1 (Rect up to 2
        ' when NcmLin = 1). Otherwise the cell is left empty even though FLD7 holds a value.
        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).value = FLD7
        Else
            If NcmLin = 1 Then
                If Rect <= 2 And Pag = 1 Then
                    oXL.Range(Range1).value = FLD7
                Else
                    ' Empty text is written here even when FLD7 still holds MDLR, so the code is
                    ' kept off the sheet on these rows.
                    oXL.Range(Range1).value = ""
                End If
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).value = FLD7
                Else
                    oXL.Range(Range1).value = ""
                End If
            End If
        End If
        ' Field 8
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        ' H uses the same OptDci pattern that FLD8 was formatted with, so the cell shows the same
        ' decimals the price was rounded to.
        If OptDci0.Checked Then
            oXL.Range(Range1).NumberFormat = "##########"
        ElseIf OptDci1.Checked Then
            oXL.Range(Range1).NumberFormat = "#######0.0"
        ElseIf OptDci3.Checked Then
            oXL.Range(Range1).NumberFormat = "#####0.000"
        ElseIf OptDci4.Checked Then
            oXL.Range(Range1).NumberFormat = "####0.0000"
        Else
            oXL.Range(Range1).NumberFormat = "######0.00"
        End If
        ' FLD8 is empty on rows without values, so H is cleared while keeping the price format.
        oXL.Range(Range1).value = FLD8

        ' Field 9
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        If PAGTRN = "Y" Or PrintDlr = "Y" Then

            oXL.Range(Range1).value = FLD9
            ' After this reset PAGTRN applies to one sheet row only. A following row shows the
            ' code without the page-1 test only if PAGTRN is set to "Y" again before that call.
            PAGTRN = "N"
            PrintDlr = "N"
        Else
            If NcmLin = 1 Then
                If Rect <= 2 And Pag = 1 Then
                    oXL.Range(Range1).value = FLD9
                Else
                    oXL.Range(Range1).value = ""
                End If
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).value = FLD9
                Else
                    oXL.Range(Range1).value = ""
                End If
            End If
        End If
        ' Field 10
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        ' J closes the frame on the right with style 9, as A does on the left.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
        If ProSinMdl01.CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                ElseIf xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
        End If
        ' J always shows two decimals with digit grouping, matching the two decimals FLD10 was
        ' rounded to.
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        ' FLD10 is empty text on rows without values, so J is cleared but keeps its amount format.
        oXL.Range(Range1).value = FLD10

        ' Counted once per sheet row, and PAGEREST drops by the same LINH used as the row height
        ' above. The extra remark row is counted again, so both rows are taken off PAGEREST.
        Rect = Rect + 1
        PAGEREST = PAGEREST - LINH

        ' Writes the remark number, which is the second reference number moved out of column C,
        ' under the item. A one-row item gets an extra row below it: the number goes in B and
        ' every other cell is empty but bordered like an item row. A longer item gets the number
        ' in B of its second row instead; that cell was written empty above.
        If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
            ' Trim keeps a remark number made only of spaces from adding a remark row or
            ' overwriting column B.
            If Trim(ExpTableStru.FldRmkNbr) <> "" Then
                ' In this branch xxi and TtlLin are both 1, so every cell of the extra row takes
                ' the bottom border.
                If TtlLin = 1 And xxi = 1 Then
                    ' RowTrn moves past the main row, so the remark row sits directly below it and
                    ' the next call starts after it.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    ' The extra row mirrors the main row's alignment and borders column by column,
                    ' so the framed block stays continuous down the sheet.
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    If ExpTableStru.Fld2Nbr = "NUM5" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                    ElseIf ExpTableStru.Fld2Nbr = "NUM4" Then
                        oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                    ElseIf ExpTableStru.Fld2Nbr = "NUM3" Then
                        oXL.Range(Range1).Cells.NumberFormat = "000###################"
                    ElseIf ExpTableStru.Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    ElseIf ExpTableStru.Fld2Nbr = "NUM" Then
                        oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                    End If
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    ' This format comes from row 1's Fld2Nbr, which was derived from FLD2, not
                    ' from the remark number itself.
                    oXL.Range(Range1).value = ExpTableStru.FldRmkNbr

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' Only the NUM class of Fld3Nbr sets a format on C here, and the cell is
                    ' written empty in every case.
                    If ExpTableStru.Fld3Nbr = "NUM" Then
                        oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                    End If
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "D" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "E" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "F" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "G" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    ' Every branch of both tests writes empty text, so G on the remark row never
                    ' shows the dealer code.
                    If PAGTRN = "Y" Then
                        oXL.Range(Range1).value = ""
                    Else
                        If Rect = 1 And Pag = 1 Then
                            oXL.Range(Range1).value = ""
                        Else
                            oXL.Range(Range1).value = ""
                        End If
                    End If

                    Range1 = "H" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    ' H gets the same decimal format as on the item rows, although it stays empty.
                    If OptDci0.Checked Then
                        oXL.Range(Range1).NumberFormat = "##########"
                    ElseIf OptDci1.Checked Then
                        oXL.Range(Range1).NumberFormat = "#######0.0"
                    ElseIf OptDci3.Checked Then
                        oXL.Range(Range1).NumberFormat = "#####0.000"
                    ElseIf OptDci4.Checked Then
                        oXL.Range(Range1).NumberFormat = "####0.0000"
                    Else
                        oXL.Range(Range1).NumberFormat = "######0.00"
                    End If
                    oXL.Range(Range1).value = ""

                    Range1 = "I" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    If PAGTRN = "Y" Then
                        oXL.Range(Range1).value = ""
                        PAGTRN = "N"
                    Else

                        If Rect = 1 And Pag = 1 Then
                            oXL.Range(Range1).value = ""
                        Else
                            oXL.Range(Range1).value = ""
                        End If


                    End If
                    Range1 = "J" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
                    If xxi = TtlLin Then
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).NumberFormat = "#,###,##0.00"
                    oXL.Range(Range1).value = ""

                    ' The extra row is counted like any item row, both in Rect and in PAGEREST.
                    Rect = Rect + 1
                    ' With LINH 15 and PAGEREST 200 before the call, a one-row item with a remark
                    ' leaves PAGEREST at 170 and Rect two higher.
                    PAGEREST = PAGEREST - LINH
                Else
                    ' On a longer item only the second row's call reaches this point, and it
                    ' overwrites the empty B written above. FldRmkNbr still holds the value stored
                    ' by row 1's call, because it is cleared only when xxi is 1.
                    If xxi = 2 Then
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        If ExpTableStru.Fld2Nbr = "NUM5" Then
                            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                        ElseIf ExpTableStru.Fld2Nbr = "NUM4" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                        ElseIf ExpTableStru.Fld2Nbr = "NUM3" Then
                            oXL.Range(Range1).Cells.NumberFormat = "000###################"
                        ElseIf ExpTableStru.Fld2Nbr = "NUM2" Then
                            oXL.Range(Range1).Cells.NumberFormat = "00####################"
                        ElseIf ExpTableStru.Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                        ' The remark lands in B of the item's second sheet row, directly under the
                        ' first number written on row 1.
                        oXL.Range(Range1).value = ExpTableStru.FldRmkNbr
                    End If
                End If
            End If
        End If

    End Sub

End Class
