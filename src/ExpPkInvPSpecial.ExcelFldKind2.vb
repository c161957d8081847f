Imports EXCEL = Microsoft.Office.Interop.Excel
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes row xxi of the current item in Rs4 into columns A to J of the next sheet row (RowTrn
    ''' + 1). TtlLin is the number of rows the item takes, BndLin (0, 1 or 2) is the number of brand
    ''' rows at its end, and NcmLin = 1 makes the first row a tax-number row. Row 1 sets the index,
    ''' the reference numbers and the first description. Later rows add description or brand text.
    ''' Quantity, unit, unit price and amount appear once, on the item's last row, which is also its
    ''' first row when TtlLin is 1. Form option buttons choose which fields are used. FLD1 to FLD10,
    ''' NBRLINE, PrintDlr, PAGTRN, Rect, RowTrn and PAGEREST live outside this method and keep their
    ''' values between calls.
    ''' </summary>
    Public Sub ExcelFldKind2()
        ' Row 1 is the only place where the index and number columns, the leading-zero classes and
        ' the remark number are worked out. Later rows of the same item blank FLD1 to FLD3 but
        ' keep using Fld2Nbr and Fld3Nbr for the formats of columns B and C. In the non-ELLEVAN
        ' index, Format with "####" gives an empty string for 0, so a zero index prints as a lone
        ' ".".
        If xxi = 1 Then
            ' For ELLEVAN with MCSTM "R001" (compared after Trim and UCase, so " r001" also
            ' matches), the index is SRCN in parentheses followed by CSREC2. Example: SRCN 3 and
            ' CSREC2 "A" give "(3)A".
            If ProSinMdl01.CaseType = "ELLEVAN" And (Trim(UCase(ExpTableStru.MCSTM)) = "R001") Then
                ' The & operator turns numeric field values into text, so SRCN and CSREC2 can be
                ' numbers. Unlike the other index choices, this one gets no trailing dot.
                FLD1 = "(" & Rs4.Fields("SRCN").Value & ")" & Rs4.Fields("CSREC2").Value
            Else
                ' Otherwise the index is CSREC, SRCN or ITMREC, depending on the option, followed
                ' by a dot: 12 becomes "12.".
                If OptIndex1.Checked = True Then FLD1 = Format(Rs4.Fields("CSREC").Value, "####") + "." Else If OptIndex0.Checked = True Then FLD1 = Format(Rs4.Fields("SRCN").Value, "####") + "." Else FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") + "."
            End If

            ' FldRmkNbr is cleared for each new item, so a remark number cannot carry over from
            ' the previous item. It is set only in RT remark mode with one of the pair options
            ' OptNbr6 to OptNbr20.
            ExpTableStru.FldRmkNbr = ""
            ' Number columns B and C: OptNbr21 leaves both empty. OptNbr1 to OptNbr5 fill only
            ' column B, with one number. OptNbr6 to OptNbr20 fill B and C with a pair. NBRLINE is
            ' "1" for the single-number choices. For a pair it is set only in RT remark mode, and
            ' then to "2", meaning the item needs the extra remark row.
            If OptNbr21.Checked = True Then
                ' The number options are tested as one chain. The first checked button in the
                ' order OptNbr21, OptNbr1, OptNbr2 and so on up to OptNbr20 decides the columns,
                ' and later buttons are never looked at.
                NBRLINE = "1"
                ' Both number columns are empty here, so IsNumeric fails in the zero tests below
                ' and Fld2Nbr and Fld3Nbr both become CHR, unless the RT remark override later
                ' puts CCDE into FLD3.
                FLD2 = "" : FLD3 = ""
            Else
                ' OptNbr1 to OptNbr5 differ only in the field copied to column B: CBCNBR, NBR,
                ' OURNBR, FCTYNBR and PINBR, in that order. Each sets NBRLINE to "1", so in RT
                ' remark mode a one-row item is closed on its own row.
                If OptNbr1.Checked = True Then
                    NBRLINE = "1"
                    ' FLD3 is set to an empty string so that no number left from the previous item
                    ' reaches column C, since the FLD fields keep their values between calls.
                    FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        NBRLINE = "1"
                        FLD2 = Rs4.Fields("NBR").Value : FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            NBRLINE = "1"
                            FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                NBRLINE = "1"
                                FLD2 = Rs4.Fields("FCTYNBR").Value : FLD3 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    NBRLINE = "1"
                                    FLD2 = Rs4.Fields("PINBR").Value : FLD3 = ""
                                Else
                                    ' Pair options set NBRLINE only in RT remark mode. NBRLINE is
                                    ' read only by the RT remark bottom-line tests, so in other
                                    ' modes its old value does not change any border written by
                                    ' this method.
                                    If OptNbr6.Checked = True Then
                                        ' In RT remark mode the second number of the pair is also
                                        ' copied to FldRmkNbr. It is then printed on its own
                                        ' remark row, and column C is later overwritten with CCDE.
                                        ' The same pattern repeats for every pair option below.
                                        FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("NBR").Value
                                        ' The value copied into FldRmkNbr is always the field that
                                        ' was just put into FLD3, read from Rs4 a second time.
                                        If CaseType = "RT" Then
                                            ' A single-line If puts both statements after Then
                                            ' under the test, so NBRLINE and FldRmkNbr change
                                            ' together and only when OptRmk0 is checked. Example:
                                            ' NBR "123" first goes into FLD3 here. CCDE then
                                            ' replaces it in column C, and "123" is printed on the
                                            ' remark row instead.
                                            If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("NBR").Value
                                        End If
                                    Else
                                        ' OptNbr6 to OptNbr9 all put CODENBR in column B and
                                        ' differ in the second number: NBR, OURNBR, FCTYNBR and
                                        ' PINBR.
                                        If OptNbr7.Checked = True Then
                                            FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("OURNBR").Value
                                            If CaseType = "RT" Then
                                                If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                            End If
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value
                                                If CaseType = "RT" Then
                                                    If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                End If
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("PINBR").Value
                                                    If CaseType = "RT" Then
                                                        If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                    End If
                                                Else
                                                    ' OptNbr10 to OptNbr13 put CBCNBR in column B,
                                                    ' paired in turn with NBR, OURNBR, FCTYNBR and
                                                    ' PINBR.
                                                    If OptNbr10.Checked = True Then
                                                        FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("NBR").Value
                                                        If CaseType = "RT" Then
                                                            If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("NBR").Value
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("OURNBR").Value
                                                            If CaseType = "RT" Then
                                                                If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                If CaseType = "RT" Then
                                                                    If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("PINBR").Value
                                                                    If CaseType = "RT" Then
                                                                        If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                    End If
                                                                Else
                                                                    ' OptNbr14 to OptNbr16 lead with NBR and pair it
                                                                    ' with OURNBR, FCTYNBR and PINBR.
                                                                    If OptNbr14.Checked = True Then
                                                                        FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("OURNBR").Value
                                                                        If CaseType = "RT" Then
                                                                            If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                            If CaseType = "RT" Then
                                                                                If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("PINBR").Value
                                                                                If CaseType = "RT" Then
                                                                                    If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                End If
                                                                            Else
                                                                                ' OptNbr17 and OptNbr18 lead with OURNBR, paired
                                                                                ' with FCTYNBR and PINBR. OptNbr19 pairs FCTYNBR
                                                                                ' with PINBR.
                                                                                If OptNbr17.Checked = True Then
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                                    If CaseType = "RT" Then
                                                                                        If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = Rs4.Fields("PINBR").Value
                                                                                        If CaseType = "RT" Then
                                                                                            If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value : FLD3 = Rs4.Fields("PINBR").Value
                                                                                            If CaseType = "RT" Then
                                                                                                If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                            End If
                                                                                        Else
                                                                                            ' OptNbr20 is the one pair made of CODENBR and
                                                                                            ' CBCNBR. In RT remark mode, CBCNBR is the number
                                                                                            ' that moves to the remark row.
                                                                                            If OptNbr20.Checked = True Then
                                                                                                FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("CBCNBR").Value
                                                                                                If CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked = True Then NBRLINE = "2" : ExpTableStru.FldRmkNbr = Rs4.Fields("CBCNBR").Value
                                                                                                End If
                                                                                            Else
                                                                                                ' No number option is checked: column B gets SASONBR
                                                                                                ' for SKINVSP and CODENBR for every other form, and
                                                                                                ' column C stays empty.
                                                                                                NBRLINE = "1"
                                                                                                ' PRTFORM is compared exactly as stored, with no
                                                                                                ' Trim or UCase, unlike the MCSTM test for the
                                                                                                ' index.
                                                                                                If ExpTableStru.PRTFORM = "SKINVSP" Then
                                                                                                    FLD2 = Rs4.Fields("SASONBR").Value
                                                                                                Else
                                                                                                    FLD2 = Rs4.Fields("CODENBR").Value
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
            ' Counts the leading zeros of a numeric FLD2, longest run first, so column B can get a
            ' number format that keeps them. Example: "000456" fails the five- and four-zero tests
            ' and matches "000", giving NUM3. "0000001" stops at NUM5 because no longer run is
            ' tested. A value that is not numeric, or has no leading zero, becomes CHR, and column
            ' B then gets no number format from this method. The tests must stay in this order; a
            ' shorter pattern tested first would also match a longer run of zeros.
            If IsNumeric(FLD2) Then
                ' Mid with a start of 1 returns the whole string when it is shorter than the
                ' length asked for, so a short value can still reach the right class. Example:
                ' "00" fails the five-, four- and three-zero tests, because "00" is not equal to
                ' "000", and matches at the two-zero test, giving NUM2. A decimal such as "0.5" is
                ' numeric and starts with one zero, so it becomes NUM.
                If Trim(Mid(FLD2, 1, 5)) = "00000" Then
                    ExpTableStru.Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD2, 1, 4)) = "0000" Then
                        ExpTableStru.Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD2, 1, 3)) = "000" Then
                            ExpTableStru.Fld2Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD2, 1, 2)) = "00" Then
                                ExpTableStru.Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD2, 1, 1)) = "0" Then
                                    ExpTableStru.Fld2Nbr = "NUM"
                                Else
                                    ' A numeric value whose first character is not 0, such as
                                    ' "456" or "-12", needs no zero-keeping format and is classed
                                    ' CHR like text.
                                    ExpTableStru.Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ExpTableStru.Fld2Nbr = "CHR"
            End If
            ' When CaseType is "RT" and OptRmk0 is checked, column C shows CCDE instead of the
            ' second number of the chosen pair. That second number was already saved in FldRmkNbr
            ' above and is printed on the remark row instead. This override must stay before the
            ' Fld3Nbr test below, so that the leading-zero format is worked out from CCDE and not
            ' from the value it replaces.
            If CaseType = "RT" Then
                ' The override runs whatever number option was chosen, including OptNbr21 and the
                ' single-number options, so in RT remark mode column C always shows CCDE.
                If OptRmk0.Checked = True Then FLD3 = Rs4.Fields("CCDE").Value
            End If
            ' Same leading-zero test as for column B, applied to column C. It runs after the CCDE
            ' override, so it sees the value that is actually printed.
            If IsNumeric(FLD3) Then
                ' Example: CCDE "0042" gives "0042" for the five- and four-character tests and
                ' "004" for the three-character test, so none of them match. The two-character
                ' test sees "00" and sets NUM2.
                If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                    ExpTableStru.Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                        ExpTableStru.Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD3, 1, 3)) = "000" Then
                            ExpTableStru.Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                ExpTableStru.Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD3, 1, 1)) = "0" Then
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
            ' With NcmLin = 1 the first row shows the tax number instead of a description. RT
            ' prints "TAX NO: " followed by the number. Other case types wrap the trimmed number
            ' in parentheses, e.g. "(12345)". Description text then moves down one row; see the
            ' field naming for later rows.
            If NcmLin = 1 Then
                If CaseType = "RT" Then
                    ' The RT label is joined to the raw NCMNBR value without trimming, while other
                    ' case types trim it before adding the parentheses.
                    FLD4 = "TAX NO: " & Rs4.Fields("NCMNBR").Value
                Else
                    ' Trim removes the spaces around the number before it is framed, so " 12345 "
                    ' prints as "(12345)".
                    FLD4 = "(" + Trim(Rs4.Fields("NCMNBR").Value) + ")"
                End If
            Else
                ' First-row description source: OptDes0 uses DESP1, OptDes1 uses SDES1 for SKINVSP
                ' and DESE1 for other forms, OptDes2 uses DESC1, and anything else uses DES1.
                ' Later rows use the same prefixes with a higher number.
                If OptDes0.Checked = True Then
                    ' The first-row description always comes from field number 1 of the chosen
                    ' prefix, such as DESP1. The later-row naming continues from 2, or from 1
                    ' again when NcmLin is 1.
                    FLD4 = Rs4.Fields("DESP1").Value
                Else
                    If OptDes1.Checked = True Then
                        ' With OptDes1 the description prefix depends on the form rather than on a
                        ' button. SKINVSP reads the SDES fields, and every other PRTFORM,
                        ' including one not named anywhere here, reads the DESE fields.
                        If ExpTableStru.PRTFORM = "SKINVSP" Then
                            FLD4 = Rs4.Fields("SDES1").Value
                        Else
                            FLD4 = Rs4.Fields("DESE1").Value
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            FLD4 = Rs4.Fields("DESC1").Value
                        Else
                            ' DES1 is the fallback whenever none of OptDes0, OptDes1 and OptDes2
                            ' is checked.
                            FLD4 = Rs4.Fields("DES1").Value
                        End If
                    End If
                End If
            End If
            ' Excel would take a cell value beginning with "=" as a formula, so the leading "=" is
            ' turned into "-". The text after it is cut to 29 characters, so the result is at most
            ' 30 characters long: "=ABC" becomes "-ABC". The same rule is applied to every
            ' description and brand text below.
            If Trim(Mid(FLD4, 1, 1)) = "=" Then
                ' A value that is only "=" becomes "-", because Mid starting past the end returns
                ' an empty string.
                FLD4 = "-" & Mid(FLD4, 2, 29)
            End If
            ' A one-row item (TtlLin of 1 or less) carries quantity, unit, price and amount on
            ' this first row. A longer item leaves them empty here and places them on its last
            ' row.
            If TtlLin <= 1 Then
                ' PRCEXCEL leaves the quantity, FLD9 and the amount empty, but still fills the
                ' unit, FLD7 and the unit price.
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                    FLD5 = ""
                Else
                    ' PSHQTY is written here as it comes from Rs4 and is also the multiplier for
                    ' the amount FLD10 below, so a change of quantity source has to be made in
                    ' both places.
                    FLD5 = Rs4.Fields("PSHQTY").Value
                End If
                ' OptKind1 switches both the unit (CUNIT) and the unit price (UPCBC). Every other
                ' price choice, whether OptKind3, Optkind4 or the form fallback, uses UNIT.
                If OptKind1.Checked = True Then
                    FLD6 = Rs4.Fields("CUNIT").Value
                Else
                    FLD6 = Rs4.Fields("UNIT").Value
                End If
                ' On a one-row item FLD7 always gets MDLR here. This first-row block does not set
                ' PrintDlr, so whether column G shows MDLR is decided by PAGTRN and the NcmLin,
                ' Rect and Pag tests when the row is written.
                FLD7 = ExpTableStru.MDLR
                ' Unit price source: OptKind1 uses UPCBC, OptKind3 uses QUP and Optkind4 uses
                ' UPUDR. With none of these, SKINVSP uses UPBRANCH and every other form uses
                ' UPINV. The decimal option picks the format: OptDci0 gives no decimals, OptDci1
                ' one, OptDci3 three, OptDci4 four, anything else two. The same selection is
                ' copied for the last description row and for both brand rows. All four copies,
                ' and the column H format, must be kept alike.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' OptDci0 formats with no decimal point, so the price is rounded to a
                        ' whole number: 12.6 gives "13", and MQUP then holds 13.
                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                        ' MQUP keeps the unit price after rounding to the shown decimals, not the
                        ' raw field value. That way the amount FLD10 = MQUP × PSHQTY agrees with
                        ' the printed unit price. Example: UPCBC 1.256 with two decimals shows
                        ' "1.26", and 100 pieces give 126.00, not 125.60.
                        ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked = True Then
                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                            ' CDbl reads back the text just formatted, so MQUP holds exactly the
                            ' digits shown in FLD8. Example: 0.04 with one decimal formats as
                            ' "0.0", so MQUP is 0 and the amount is 0.00.
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then
                                ' Three decimals: 2.71828 gives "2.718". The # signs before the 0
                                ' do not limit how many digits are printed, so a larger price
                                ' still appears in full.
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then
                                    ' Four decimals: 2.71828 gives "2.7183", and MQUP holds 2.7183
                                    ' for the amount.
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                Else
                                    ' Two decimals are used whenever none of OptDci0, OptDci1,
                                    ' OptDci3 and OptDci4 is checked. Example: 1.256 gives "1.26",
                                    ' and MQUP holds 1.26.
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The QUP branch repeats the five decimal choices of the UPCBC branch. Only
                    ' the source field differs, and the unit stays UNIT.
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                            ' With this all-# pattern a zero price formats as an empty string. Val
                            ' turns that into 0, while CDbl, used for the other decimal choices,
                            ' does not accept an empty string. FLD8 and column H are then blank
                            ' for a zero price, and the amount is 0.00.
                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                    Else
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' UPUDR is reached only when neither OptKind1 nor OptKind3 is checked,
                        ' because those two are tested first.
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' With no price button checked, the fallback is chosen by PRTFORM.
                            ' SKINVSP reads UPBRANCH, and every other form reads UPINV.
                            If ExpTableStru.PRTFORM = "SKINVSP" Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' The amount is the rounded unit price times PSHQTY, shown with two decimals. For
                ' PRCEXCEL both FLD9 and the amount stay empty.
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                    FLD9 = "" : FLD10 = ""
                Else
                    ' FLD9 puts MDLR into column I, just left of the amount in column J, as FLD7
                    ' does for column G, left of the unit price in H.
                    FLD9 = ExpTableStru.MDLR
                    ' Example: MQUP 1.26 and PSHQTY 100 give 126, stored as "126.00". Column J's
                    ' own number format then adds thousands separators to larger amounts.
                    FLD10 = Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                End If
            Else
                ' Quantity and unit stay empty on row 1 of a multi-row item. MQUP is not set here
                ' either, so it keeps its last value until this item's price row sets it.
                FLD5 = "" : FLD6 = ""
                ' On the first row of a multi-row item, FLD7 and FLD9 are six spaces rather than
                ' empty strings, while the numeric fields stay empty.
                FLD7 = Space(6) : FLD8 = ""
                ' Six spaces display as blank but are not an empty string. The middle description
                ' rows of items without brand rows use the same six-space values, while
                ' description rows of items with brand rows use empty strings.
                FLD9 = Space(6) : FLD10 = ""
            End If
        End If

        ' Rows after the first. Without brand rows (BndLin = 0), every row from 2 to TtlLin is a
        ' description row, and the last one also carries the price block.
        If BndLin = 0 Then
            ' With BndLin 0 the bound TtlLin - BndLin equals TtlLin. This block therefore covers
            ' rows 2 to TtlLin and, through the test inside it, writes the price block on row
            ' TtlLin.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                ' Index and number columns are blank after row 1, but columns B and C are still
                ' formatted from the row-1 classes Fld2Nbr and Fld3Nbr.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                ' Builds the name of the description field for this row. Format(n, "##") adds no
                ' leading zero, so names look like "DESP2" or "DESE10". With NcmLin = 1 the first
                ' row shows the tax number, so row xxi reads field xxi - 1: row 2 reads "DESP1"
                ' and row 3 reads "DESP2". Without the tax row, row 2 reads "DESP2", because row 1
                ' already showed "DESP1". The prefixes here must match the ones used for the first
                ' row.
                If NcmLin = 1 Then
                    ' Example with NcmLin 1, OptDes0 and TtlLin 3: row 1 shows the tax number, row
                    ' 2 reads DESP1 and row 3 reads DESP2, so each description field is used once
                    ' and none is skipped.
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SKINVSP" Then
                                DESVAR1 = "SDES" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" + Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    ' Example without a tax row, with OptDes2 and TtlLin 3: row 1 showed DESC1,
                    ' row 2 reads DESC2 and row 3 reads DESC3. Format with "##" prints 10 as "10",
                    ' so row 10 reads DESC10.
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SKINVSP" Then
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
                End If
                ' A row is filled only when its description field is neither null nor blank.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Rows before the last carry description text only, with quantity, unit, price
                    ' and amount cleared. The item's last row (xxi = TtlLin) adds the price block.
                    If xxi < TtlLin Then
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        ' Every middle row clears the six quantity and price fields. The FLD
                        ' fields keep their values between calls and would otherwise carry text
                        ' from an earlier row.
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6)
                        FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    Else
                        ' On the last description row the text is handled exactly as on a middle
                        ' row. The difference is that the quantity, unit, MDLR, price and amount
                        ' are filled.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD5 = ""
                        Else
                            FLD5 = Rs4.Fields("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        ' Here, unlike on a one-row item and on brand rows, FLD7 gets MDLR only
                        ' when Rect is 1. Any other Rect leaves FLD7 empty and PrintDlr "N", so
                        ' column G falls back to the NcmLin, Rect and Pag test.
                        If Rect = 1 Then
                            FLD7 = ExpTableStru.MDLR : PrintDlr = "Y"
                        Else
                            FLD7 = "" : PrintDlr = "N"
                        End If
                        ' The price is chosen with the same buttons as on row 1, so one record
                        ' gives the same printed price whether its item takes one row or several.
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                                ' Val is used for the no-decimal pattern here as on row 1, because
                                ' a zero price formats as an empty string.
                                ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Same form fallback as on row 1: UPBRANCH for SKINVSP and
                                    ' UPINV for any other PRTFORM.
                                    If ExpTableStru.PRTFORM = "SKINVSP" Then
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Under PRCEXCEL the Rect test below is skipped, so PrintDlr keeps the
                        ' value just set together with FLD7.
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD9 = "" : FLD10 = ""
                        Else
                            ' Same rule as for FLD7: FLD9 is filled only when Rect is 1, and
                            ' PrintDlr is set to match.
                            If Rect = 1 Then
                                ' This is the same Rect test used for FLD7, so FLD7 and FLD9 are
                                ' either both filled or both empty on this row.
                                FLD9 = ExpTableStru.MDLR : PrintDlr = "Y"
                            Else
                                FLD9 = "" : PrintDlr = "N"
                            End If
                            FLD10 = Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If

        Else
            ' Description rows of an item that has brand rows are rows 2 to TtlLin - BndLin.
            ' Example: TtlLin 5 and BndLin 2 give description rows 2 and 3 and brand rows 4 and 5.
            ' Unlike the BndLin = 0 branch, none of these rows carries the price block, and FLD7
            ' and FLD9 are set to empty strings rather than six spaces.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                ' These rows do not touch MQUP or PrintDlr. MQUP is set again on the brand row
                ' that carries the price block.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                ' Same field naming as in the BndLin = 0 branch. Both copies and the first-row
                ' choice must use the same prefixes, and the same xxi - 1 shift when NcmLin is 1.
                If NcmLin = 1 Then
                    ' Example with brand rows and NcmLin 1: TtlLin 4 and BndLin 1 give row 1 the
                    ' tax number, rows 2 and 3 read fields 1 and 2 of the chosen prefix, and row 4
                    ' is the brand row.
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SKINVSP" Then
                                DESVAR1 = "SDES" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" + Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SKINVSP" Then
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
                End If

                ' This test repeats the one in the BndLin = 0 branch: a null or blank description
                ' skips the assignments below.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = Rs4.Fields(DESVAR1).Value
                    If Trim(Mid(FLD4, 1, 1)) = "=" Then FLD4 = "-" & Mid(FLD4, 2, 29)
                    FLD5 = "" : FLD6 = "" : FLD7 = ""
                    FLD8 = "" : FLD9 = "" : FLD10 = ""
                End If
            End If

            ' Brand rows come after the description rows. With BndLin 1 the last row joins BRAND,
            ' MODELA, MODELB and YEA with single spaces. With BndLin 2 the first brand row shows
            ' BRAND and MODELA, and the last row shows MODELB and YEA. The quantity and price
            ' block is always on the item's last row.
            If xxi > (TtlLin - BndLin) Then
                ' Brand rows also blank the index and number columns.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                ' First brand row, number TtlLin - BndLin + 1. Example: TtlLin 5 and BndLin 2 give
                ' row 4. TtlLin 3 and BndLin 1 give row 3, which is also the item's last row.
                If xxi = TtlLin - BndLin + 1 Then
                    ' With BndLin 1 this row is row TtlLin itself, so it is the only row of such
                    ' an item that fills quantity, unit and price.
                    If BndLin = 1 Then
                        ' ELBEFEN printing PIFBND shows only the FBND brand, trimmed and framed,
                        ' e.g. " XY " becomes "[XY] BRAND". A blank FBND leaves the description
                        ' empty.
                        If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            ' The PIFBND text for ELBEFEN ignores BRAND, MODELA, MODELB and YEA.
                            If Trim(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' Each part is trimmed but the joining spaces remain, so a blank
                            ' MODELB leaves two spaces between MODELA and YEA.
                            FLD4 = Trim(Rs4.Fields("BRAND").Value) + " " + Trim(Rs4.Fields("MODELA").Value) + " " + Trim(Rs4.Fields("MODELB").Value) + " " + Trim(Rs4.Fields("YEA").Value)
                        End If
                        ' The guard runs on the joined text, so for the joined brand line it fires
                        ' only when the trimmed BRAND starts with "=". The bracketed FBND text
                        ' starts with "[" or is empty, so it is never changed.
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then FLD4 = "-" & Mid(FLD4, 2, 29)
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD5 = ""
                        Else
                            FLD5 = Rs4.Fields("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR : PrintDlr = "Y"
                        ' This price selection is another copy of the one on row 1. Its five
                        ' decimal patterns must match the column H formats set when the row is
                        ' written.
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If ExpTableStru.PRTFORM = "SKINVSP" Then
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                            FLD9 = "" : FLD10 = ""
                        Else
                            ' Unlike the last description row, FLD9 is filled here with no Rect
                            ' test.
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If

                    ' With two brand rows, this first brand row carries only BRAND and MODELA; the
                    ' quantity and price fields are not assigned here.
                    If BndLin = 2 Then
                        ' Only one of the BndLin 1 and BndLin 2 blocks runs for this row, since
                        ' each tests an exact BndLin value.
                        If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            If Trim(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' No part is dropped when blank, so a blank MODELA leaves BRAND
                            ' followed by a single space.
                            FLD4 = Trim(Rs4.Fields("BRAND").Value) + " " + Trim(Rs4.Fields("MODELA").Value)
                        End If
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then FLD4 = "-" & Mid(FLD4, 2, 29)
                    End If
                End If

                ' Second brand row, reached only when BndLin is 2 or more. It holds MODELB and YEA
                ' together with the quantity and price block.
                If xxi = TtlLin - BndLin + 2 Then
                    ' Under ELBEFEN with PIFBND both brand rows get the same bracketed FBND text,
                    ' since this row repeats the first row's test.
                    If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                        If Trim(Rs4.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' A blank MODELB makes the text start with a space, so the "=" guard below
                        ' checks that space and not a later character.
                        FLD4 = Trim(Rs4.Fields("MODELB").Value) + " " + Trim(Rs4.Fields("YEA").Value)
                    End If
                    If Trim(Mid(FLD4, 1, 1)) = "=" Then FLD4 = "-" & Mid(FLD4, 2, 29)
                    ' When BndLin is 2 this row is TtlLin - 2 + 2 = TtlLin, the item's last row.
                    ' It therefore fills the quantity and price block the same way the single
                    ' brand row does.
                    If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                        FLD5 = ""
                    Else
                        FLD5 = Rs4.Fields("PSHQTY").Value
                    End If
                    If OptKind1.Checked = True Then
                        FLD6 = Rs4.Fields("CUNIT").Value
                    Else
                        FLD6 = Rs4.Fields("UNIT").Value
                    End If
                    ' As on the single brand row, PrintDlr is set to "Y" without a Rect test.
                    FLD7 = ExpTableStru.MDLR : PrintDlr = "Y"
                    If OptKind1.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                            ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                    Else
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ExpTableStru.PRTFORM = "SKINVSP" Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                        FLD9 = "" : FLD10 = ""
                    Else
                        FLD9 = ExpTableStru.MDLR
                        ' Example: MQUP 0.125 at three decimals and PSHQTY 8 give 1, stored as
                        ' "1.00".
                        FLD10 = Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If
        ' RowTrn is advanced before anything is written. After the call it points to the last row
        ' written, which is the remark row when one is added.
        RowTrn += 1

        ' Height, font, size and vertical alignment are set for the whole A:J row before the
        ' per-cell formats, borders and values.
        oXL.Range("A" & RowTrn, "J" & RowTrn).RowHeight = LINH
        ' LINH is also subtracted from PAGEREST after the row is written, so the height given to
        ' the row and the space counted as used are the same number. FONTSZ comes from outside
        ' this method and applies to every column of the row.
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "J" & RowTrn).VerticalAlignment = 3

        '========== COL A ======================================================================================================
        Range1 = "A" & RowTrn
        ' Column A holds the index. Its left edge and column J's right edge use line style 9,
        ' while the inner column edges use style 3, so the outer frame differs from the inner
        ' separators.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9

        ' Bottom-line rule, repeated for every column A to J: the item's last row (xxi = TtlLin)
        ' gets a bottom border with line style 1. In RT remark mode a one-row item is closed here
        ' only when NBRLINE is "1". When a pair of numbers set NBRLINE to "2", the line belongs to
        ' the remark row written at the end of this method. Any change to this rule must be made
        ' in all ten column blocks.
        If CaseType = "RT" Then
            ' Example: RT, OptRmk0, TtlLin 1 and the pair option OptNbr6 set NBRLINE to "2". This
            ' row then gets no bottom line, and the remark row written at the end of the call gets
            ' it instead.
            If OptRmk0.Checked = True Then
                ' Items of two or more rows are closed on their last row even in remark mode,
                ' since no separate remark row is added for them.
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    ' NBRLINE "1" comes from OptNbr21, OptNbr1 to OptNbr5 or the no-option case. A
                    ' pair option in remark mode sets "2", and this test then fails.
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                ' RT without OptRmk0 follows the same rule as every other case type.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            ' Outside RT the rule is simply that the item's last row gets the bottom line.
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        ' FLD1 is blank on every row after the first, so the index shows once per item.
        oXL.Range(Range1).Value = FLD1
        '========== COL B ======================================================================================================
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2

        ' Columns B and C get a zero-keeping number format only when the leading-zero test found
        ' zeros. CHR leaves the cell format unchanged.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            ' The number of leading 0 placeholders follows the class from the zero test: NUM5 has
            ' five, NUM4 four, and so on down to NUM with one.
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If ExpTableStru.Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If ExpTableStru.Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If ExpTableStru.Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If ExpTableStru.Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If

        ' Column B's right edge is the line between the two number columns.
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

        ' Second copy of the bottom-line rule. It has to give the same result as column A's so
        ' that the line under the item runs unbroken across the row.
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        oXL.Range(Range1).Text = FLD2
        '========== COL C ======================================================================================================
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2

        ' Column C is formatted from Fld3Nbr, which in RT remark mode was worked out from CCDE.
        If ExpTableStru.Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If ExpTableStru.Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If ExpTableStru.Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If ExpTableStru.Fld3Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If ExpTableStru.Fld3Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If

        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        oXL.Range(Range1).Text = FLD3
        '========== COL D ======================================================================================================
        Range1 = "D" & RowTrn
        ' Column D holds FLD4, which is the description, the tax number or the brand text
        ' depending on the row.
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        oXL.Range(Range1).Text = FLD4
        '========== COL E ======================================================================================================
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        ' Column E holds the quantity. It has no right border of its own in this method.
        oXL.Range(Range1).Value = FLD5
        '========== COL F ======================================================================================================
        Range1 = "F" & RowTrn
        ' Column F holds the unit, CUNIT or UNIT, on the row that carries the price block.
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        oXL.Range(Range1).Value = FLD6
        '========== COL G ======================================================================================================
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            ' Example: Rect 2 on page 1 shows FLD7 when NcmLin is 1 but leaves the cell empty when
            ' NcmLin is 0.
            If NcmLin = 1 Then
                If (Rect <= 2) And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                ' Without a tax row, FLD7 is shown only on the first counted row of page 1.
                If (Rect = 1) And (Pag = 1) Then
                    ' Rect is raised only after all ten columns are written, so this test sees the
                    ' count from before the current row.
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        '========== COL H ======================================================================================================
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        ' Column H's right edge separates the unit price from column I.
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        ' Column H uses the same decimal choice as the FLD8 text, so the cell shows exactly the
        ' printed unit price.
        If OptDci0.Checked = True Then
            ' The five patterns here match the ones used to build FLD8, so a price formatted with
            ' three decimals is shown with three decimals in the cell.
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

        oXL.Range(Range1).Value = FLD8
        '========== COL I ======================================================================================================
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        ' Both flags are set to "N" after use, so a "Y" lasts for exactly one row. The next call
        ' falls back to the page test unless something sets "Y" again.
        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD9
            PAGTRN = "N" : PrintDlr = "N"
        Else
            If NcmLin = 1 Then
                If (Rect <= 2) And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                If (Rect = 1) And (Pag = 1) Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        '========== COL J ======================================================================================================
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        ' Column J closes the row on the right with line style 9, the same style column A uses on
        ' its left edge.
        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9

        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
        End If

        ' Column J always shows two decimals with thousands separators, e.g. 1234567.5 appears as
        ' "1,234,567.50".
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        oXL.Range(Range1).Value = FLD10

        ' Rect counts the rows written and PAGEREST holds the height still free on the page. Both
        ' change once per sheet row, and the remark row below changes them again.
        Rect += 1
        ' The remark row below subtracts LINH again, so PAGEREST drops by one row height for each
        ' sheet row written.
        PAGEREST -= LINH
        ' The separate remark row is written only for a one-row item (TtlLin = 1, xxi = 1) in RT
        ' remark mode with a non-blank FldRmkNbr. It takes a new sheet row and puts FldRmkNbr in
        ' column B. Every other column gets its borders and formats but an empty value. This row
        ' closes the item with the bottom line and counts toward Rect and PAGEREST like any other
        ' row.
        If CaseType = "RT" And OptRmk0.Checked = True And Trim(ExpTableStru.FldRmkNbr) <> "" Then
            ' FldRmkNbr is set only on row 1 of the current item, so the one-row case here reads
            ' the value set earlier in this same call.
            If TtlLin = 1 And xxi = 1 Then
                ' The remark row gets its own RowTrn step but none of the whole-row height and
                ' font settings applied to the item row.
                RowTrn += 1
                Range1 = "A" & RowTrn
                ' Column A of the remark row keeps the outer frame, with right edge style 3 and
                ' left edge style 9 as on an item row, but its alignment differs from the item
                ' row's column A.
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9

                ' In the remark row xxi and TtlLin are both 1, so this test always passes and the
                ' row always gets the bottom line.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                ' The index is not repeated on the remark row.
                oXL.Range(Range1).Value = ""

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2

                ' Column B of the remark row is formatted by Fld2Nbr, which came from FLD2 and not
                ' from FldRmkNbr.
                If ExpTableStru.Fld2Nbr = "NUM5" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                Else
                    If ExpTableStru.Fld2Nbr = "NUM4" Then
                        oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                    Else
                        If ExpTableStru.Fld2Nbr = "NUM3" Then
                            oXL.Range(Range1).Cells.NumberFormat = "000###################"
                        Else
                            If ExpTableStru.Fld2Nbr = "NUM2" Then
                                oXL.Range(Range1).Cells.NumberFormat = "00####################"
                            Else
                                If ExpTableStru.Fld2Nbr = "NUM" Then
                                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                                End If
                            End If
                        End If
                    End If
                End If

                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                ' FldRmkNbr holds the second number of the chosen pair, the value column C would
                ' have shown without the CCDE override.
                oXL.Range(Range1).Value = ExpTableStru.FldRmkNbr

                ' Columns C to J of the remark row stay empty. Their borders and formats are still
                ' set so that the frame and the bottom line run across the whole row.
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2

                If ExpTableStru.Fld3Nbr = "NUM" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                End If

                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = ""
                Else
                    If (Rect = 1) And (Pag = 1) Then
                        oXL.Range(Range1).Value = ""
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

                ' Column H of the remark row gets the same decimal format as item rows, even
                ' though it holds no value.
                If OptDci0.Checked = True Then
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
                oXL.Range(Range1).Value = ""

                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = ""
                    PAGTRN = "N"
                Else
                    If (Rect = 1) And (Pag = 1) Then
                        oXL.Range(Range1).Value = ""
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If

                Range1 = "J" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                ' Column J of the remark row keeps the right frame edge of style 9 and the amount
                ' format, with an empty value.
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9

                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

                oXL.Range(Range1).NumberFormat = "#,###,##0.00"
                oXL.Range(Range1).Value = ""

                ' Counting the remark row keeps Rect and PAGEREST in step with the two sheet rows
                ' written in this call.
                Rect += 1
                PAGEREST -= LINH
            ElseIf xxi = 2 Then
                ' Runs on the second row of a multi-row item when the remark-row condition above
                ' holds. Column B of that row receives FldRmkNbr and gets a bottom border, even
                ' when more rows follow.
                Range1 = "B" & RowTrn
                ' There is no RowTrn step here: column B of the row just written is overwritten
                ' with FldRmkNbr.
                oXL.Range(Range1).HorizontalAlignment = 2

                If ExpTableStru.Fld2Nbr = "NUM5" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                Else
                    If ExpTableStru.Fld2Nbr = "NUM4" Then
                        oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                    Else
                        If ExpTableStru.Fld2Nbr = "NUM3" Then
                            oXL.Range(Range1).Cells.NumberFormat = "000###################"
                        Else
                            If ExpTableStru.Fld2Nbr = "NUM2" Then
                                oXL.Range(Range1).Cells.NumberFormat = "00####################"
                            Else
                                If ExpTableStru.Fld2Nbr = "NUM" Then
                                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                                End If
                            End If
                        End If
                    End If
                End If

                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                ' Only column B changes in this case, and no counter or flag is touched.
                oXL.Range(Range1).Value = ExpTableStru.FldRmkNbr
            End If
        End If
    End Sub
End Class
