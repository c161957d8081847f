' Builds one sheet row for one line of an item. Each call chooses the texts for columns A to K
' from the current Rs4 record and the form's options, then writes them through oXL into the next
' sheet row with font, borders and number formats. xxi selects the line out of TtlLin. NcmLin
' shifts the description numbering by one, and BndLin reserves the last one or two lines for brand
' and model text. FLD1 to FLD11, DESVAR2, FldRmkNbr, Fld2Nbr, Fld3Nbr and PrintDlr are not
' declared here and survive between calls, so later lines read what the xxi = 1 call and earlier
' lines left behind. Calls for an item are expected in order from xxi = 1.
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; everything it reads and writes is shared state. It
    ''' reads xxi, TtlLin, BndLin, NcmLin, CaseType, PRTFORM, MCSTM, Rect, Pag, PAGTRN, LINH,
    ''' FONTSZ, MDLR, the option buttons and the fields of the record Rs4 currently points at. It
    ''' writes the cells of row RowTrn + 1, and for a one-line RT item with a remark number also the
    ''' row after it. It updates RowTrn, Rect, PAGEREST, PAGTRN, PrintDlr, NBRLINE and the FLD
    ''' values.
    ''' </summary>
    Public Sub ExcelFldKind2()
        If xxi = 1 Then
            ' ELLEVAN with customer R001 shows "(SRCN)CSREC2" with no trailing period. MCSTM is
            ' compared after UCase and Trim, so spacing or case does not stop the match.
            If CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
                ' Example: SRCN 7 and CSREC2 "B" give "(7)B". SRCN is joined here without Format,
                ' unlike the index branches below, so no rounding is applied to it.
                FLD1 = "(" & Rs4.Fields("SRCN").Value & ")" & Rs4.Fields("CSREC2").Value
            Else
                ' Index source: OptIndex1 uses CSREC, OptIndex0 uses SRCN, and anything else uses
                ' ITMREC. "####" adds no padding, so 12 becomes "12.".
                If OptIndex1.Checked = True Then
                    ' Format with "####" rounds to a whole number and shows nothing for zero.
                    ' Example: CSREC 12.6 gives "13.", and CSREC 0 gives only ".". The SRCN and
                    ' ITMREC branches behave the same way.
                    FLD1 = Format(Rs4.Fields("CSREC").Value, "####") & "."
                Else
                    If OptIndex0.Checked = True Then
                        ' OptIndex0 numbers by SRCN. This is the same field the ELLEVAN R001 case
                        ' puts in brackets, but here it is rounded and followed by a period.
                        FLD1 = Format(Rs4.Fields("SRCN").Value, "####") & "."
                    Else
                        ' With neither index option checked, ITMREC is used, so an unchecked group
                        ' still yields a numbered line.
                        FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."
                    End If
                End If
            End If
            FldRmkNbr = ""
            ' Order-number options are tested in this fixed order, and the first checked one wins.
            ' Options 21 and 1 to 5 fill only B and set NBRLINE to "1". Options 6 to 20 put two
            ' numbers in B and C. They change NBRLINE only in the RT plus OptRmk0 case; otherwise
            ' NBRLINE keeps its earlier value.
            If OptNbr21.Checked = True Then
                ' With option 21 both B and C are empty text. The classification below then gives
                ' CHR for both, so neither column's number format is changed on this item.
                NBRLINE = "1"
                FLD2 = "" : FLD3 = "" '----------No print Customer PO number 
            Else
                If OptNbr1.Checked = True Then
                    NBRLINE = "1"
                    ' Options 1 to 5 each print a single number in B and leave C empty. None of
                    ' them assigns FldRmkNbr, so no remark row or line-2 remark can come from
                    ' them.
                    FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = "" '----------BC
                Else
                    If OptNbr2.Checked = True Then
                        NBRLINE = "1"
                        ' NBR is the field that option 10 pairs with CBCNBR and option 14 pairs
                        ' with OURNBR. Here it stands alone in B.
                        FLD2 = Rs4.Fields("NBR").Value : FLD3 = "" '-------- SO NO
                    Else
                        If OptNbr3.Checked = True Then
                            NBRLINE = "1"
                            FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = "" '-------- LOCAL ORDER NO.
                        Else
                            If OptNbr4.Checked = True Then
                                NBRLINE = "1"
                                FLD2 = Rs4.Fields("FCTYNBR").Value : FLD3 = "" '-------- FACTORY NO.
                            Else
                                If OptNbr5.Checked = True Then
                                    NBRLINE = "1"
                                    FLD2 = Rs4.Fields("PINBR").Value : FLD3 = "" '-------- DO NO
                                Else
                                    If OptNbr6.Checked = True Then
                                        ' Option 6 starts the pairs. Outside RT, or under RT
                                        ' without OptRmk0, the pair goes straight to B and C, and
                                        ' nothing else in this chain changes.
                                        FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("NBR").Value '--------CUSTOMER CODE & SO NO
                                        If CaseType = "RT" Then
                                            ' With RT and OptRmk0, the second number of the pair
                                            ' is also kept in FldRmkNbr and NBRLINE becomes "2".
                                            ' On a one-line item that moves the closing bottom
                                            ' edge to the remark row. Column C is later
                                            ' overwritten with CCDE. Options 7 to 20 follow the
                                            ' same rule with their own second number.
                                            If OptRmk0.Checked = True Then
                                                NBRLINE = "2" : FldRmkNbr = Rs4.Fields("NBR").Value
                                            End If
                                        End If
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("OURNBR").Value '--------CUSTOMER CODE & LOCAL ORDER NO.
                                            If CaseType = "RT" Then
                                                If OptRmk0.Checked = True Then
                                                    NBRLINE = "2" : FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value '--------CUSTOMER CODE & FACORY NO.
                                                If CaseType = "RT" Then
                                                    If OptRmk0.Checked = True Then
                                                        NBRLINE = "2" : FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("PINBR").Value '--------CUSTOMER CODE & DO NO.
                                                    If CaseType = "RT" Then
                                                        If OptRmk0.Checked = True Then
                                                            NBRLINE = "2" : FldRmkNbr = Rs4.Fields("PINBR").Value
                                                        End If
                                                    End If
                                                Else
                                                    If OptNbr10.Checked = True Then
                                                        ' Options 6 to 9 start from CODENBR in B, 10 to 13
                                                        ' from CBCNBR, 14 to 16 from NBR, 17 and 18 from
                                                        ' OURNBR, and 19 from FCTYNBR. In every pair the
                                                        ' field copied to FldRmkNbr is the one placed in C.
                                                        FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("NBR").Value '--------BC & SO NO
                                                        If CaseType = "RT" Then
                                                            If OptRmk0.Checked = True Then
                                                                NBRLINE = "2" : FldRmkNbr = Rs4.Fields("NBR").Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("OURNBR").Value '--------BC & LOCAL ORDER NO.
                                                            If CaseType = "RT" Then
                                                                If OptRmk0.Checked = True Then
                                                                    NBRLINE = "2" : FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value '--------BC & FACTORY NO.
                                                                If CaseType = "RT" Then
                                                                    If OptRmk0.Checked = True Then
                                                                        NBRLINE = "2" : FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                    End If
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value : FLD3 = Rs4.Fields("PINBR").Value '--------BC & DO NO
                                                                    If CaseType = "RT" Then
                                                                        If OptRmk0.Checked = True Then
                                                                            NBRLINE = "2" : FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If OptNbr14.Checked = True Then
                                                                        FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("OURNBR").Value '--------SO NO & LOCAL ORDER NO.
                                                                        If CaseType = "RT" Then
                                                                            If OptRmk0.Checked = True Then
                                                                                NBRLINE = "2" : FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value  '--------SO NO & FACTORY NO.
                                                                            If CaseType = "RT" Then
                                                                                If OptRmk0.Checked = True Then
                                                                                    NBRLINE = "2" : FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD2 = Rs4.Fields("NBR").Value : FLD3 = Rs4.Fields("PINBR").Value  '--------SO NO & DO NO.
                                                                                If CaseType = "RT" Then
                                                                                    If OptRmk0.Checked = True Then
                                                                                        NBRLINE = "2" : FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                If OptNbr17.Checked = True Then
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = Rs4.Fields("FCTYNBR").Value  '--------LOCAL ORDER NO & FACTORY NO.
                                                                                    If CaseType = "RT" Then
                                                                                        If OptRmk0.Checked = True Then
                                                                                            NBRLINE = "2" : FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value : FLD3 = Rs4.Fields("PINBR").Value  '--------LOCAL ORDER NO. & DO NO
                                                                                        If CaseType = "RT" Then
                                                                                            If OptRmk0.Checked = True Then
                                                                                                NBRLINE = "2" : FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value : FLD3 = Rs4.Fields("PINBR").Value  '--------FACTORY NO. & DO NO
                                                                                            If CaseType = "RT" Then
                                                                                                If OptRmk0.Checked = True Then
                                                                                                    NBRLINE = "2" : FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            If OptNbr20.Checked = True Then
                                                                                                ' Option 20 is the only pair with CBCNBR second.
                                                                                                ' Here CBCNBR, not CODENBR, becomes the remark
                                                                                                ' number under RT with OptRmk0.
                                                                                                FLD2 = Rs4.Fields("CODENBR").Value : FLD3 = Rs4.Fields("CBCNBR").Value '--------CODE AND CUSDEC NBR.
                                                                                                If CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked = True Then
                                                                                                        NBRLINE = "2" : FldRmkNbr = Rs4.Fields("CBCNBR").Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                '--------NO PRINTING CUSTOMER ORDER NUMBER------
                                                                                                NBRLINE = "1"
                                                                                                ' With no option checked, B still shows a number:
                                                                                                ' SASONBR for SASOINV and CODENBR for other forms. C
                                                                                                ' stays empty.
                                                                                                If PRTFORM = "SASOINV" Then
                                                                                                    ' Example: PRTFORM "SASOINV" with no order option
                                                                                                    ' checked shows SASONBR in B, and any other form
                                                                                                    ' shows CODENBR. NBRLINE is "1" either way and
                                                                                                    ' FldRmkNbr stays empty, so a one-line RT item keeps
                                                                                                    ' its closing bottom edge on the main row.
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
            ' Classifies FLD2 by its run of leading zeros so that column B gets a number format
            ' with the same count of forced zero digits. The longest run is tested first.
            ' Examples: "000123" gives NUM3, not NUM2 or NUM; "00123" gives NUM2; "12345" gives
            ' CHR. A run longer than five, such as "0000001", still counts as NUM5. A non-numeric
            ' or empty value gives CHR, which leaves B's number format untouched.
            If IsNumeric(FLD2) Then
                ' Mid returns fewer characters than asked when FLD2 is short, so a short run just
                ' fails the longer tests. Example: "0045" fails the five-, four- and three-zero
                ' tests ("0045", "0045", "004") and matches "00" as NUM2. "0" alone and "0.5" both
                ' end as NUM. Each piece is trimmed, so a value starting with a space, such as "
                ' 0012", fails every test and becomes CHR.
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
                                    ' A numeric value with no leading zero, such as "4500", ends
                                    ' here as CHR. B keeps whatever number format it already had.
                                    Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Text with letters or signs, such as "SO-0012" or "-0012", and the empty FLD2
                ' from option 21 all land here.
                Fld2Nbr = "CHR"
            End If
            ' The CCDE override of column C must stay after FLD2 is classified and before FLD3 is.
            ' Then Fld3Nbr describes CCDE and not the order number chosen above. Moving it below
            ' the FLD3 check would format C by a value that is no longer in it.
            If CaseType = "RT" Then
                If OptRmk0.Checked = True Then
                    ' The override applies to every order option, including 1 to 5 and 21, whose C
                    ' would otherwise be empty. Example: option 14 under RT with OptRmk0 shows NBR
                    ' in B and CCDE in C, and OURNBR moves to FldRmkNbr.
                    FLD3 = Rs4.Fields("CCDE").Value
                End If
            End If
            ' FLD3 is classified by the same test as FLD2. Example: CCDE "00789" gives NUM2, and C
            ' below gets a format with two forced zeros. An empty FLD3 gives CHR.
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
                If CaseType = "RT" Then
                    ' Example: NCMNBR "X12 " gives "TAX NO: X12 " for RT, untrimmed, and "(X12)"
                    ' for any other CaseType.
                    FLD4 = "TAX NO: " & Rs4.Fields("NCMNBR").Value
                Else
                    FLD4 = "(" & Trim(Rs4.Fields("NCMNBR").Value) & ")"
                End If
            Else
                If OptDes0.Checked = True Then
                    FLD4 = Rs4.Fields("DESP1").Value : FLD5 = Rs4.Fields("DESC1").Value
                Else
                    If OptDes1.Checked = True Then
                        If PRTFORM = "SASOINV" Then
                            ' SASOINV under OptDes1 fills only D, from SDES1. E keeps what the
                            ' previous call set.
                            FLD4 = Rs4.Fields("SDES1").Value
                        Else
                            ' Other forms under OptDes1 read DESE1 for D and pair it with DESC1 in
                            ' E.
                            FLD4 = Rs4.Fields("DESE1").Value : FLD5 = Rs4.Fields("DESC1").Value
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            ' OptDes2 puts DESC1 in both D and E, so the same text appears twice
                            ' on the row.
                            FLD4 = Rs4.Fields("DESC1").Value : FLD5 = Rs4.Fields("DESC1").Value
                        Else
                            ' With no description option checked, D falls back to DES1, still
                            ' paired with DESC1 in E.
                            FLD4 = Rs4.Fields("DES1").Value : FLD5 = Rs4.Fields("DESC1").Value
                        End If
                    End If
                End If
            End If
            ' A leading "=" would make Excel read the text as a formula, so it is swapped for "-".
            ' The text after it is cut to 29 characters, making the result at most 30 long.
            ' Example: "=SIZE 10" becomes "-SIZE 10". Only the first character is checked.
            If Trim(Mid(FLD4, 1, 1)) = "=" Then
                FLD4 = "-" & Mid(FLD4, 2, 29)
            End If
            ' TtlLin of 1 or less means this first line is also the closing line, so it carries
            ' quantity, unit and prices. TtlLin 0 takes this branch too.
            If TtlLin <= 1 Then
                ' PRCEXCEL leaves quantity and amount empty but still prints the unit price.
                If PRTFORM = "PRCEXCEL" Then
                    FLD6 = ""
                Else
                    FLD6 = Rs4.Fields("PSHQTY").Value
                End If
                ' The unit follows the price kind. OptKind1 pairs CUNIT with UPCBC, and every
                ' other kind uses UNIT.
                If OptKind1.Checked = True Then
                    ' Example: OptKind1 with CUNIT "CTN" shows "CTN" in G. OptKind3, Optkind4 and
                    ' no kind all read UNIT.
                    FLD7 = Rs4.Fields("CUNIT").Value
                Else
                    FLD7 = Rs4.Fields("UNIT").Value
                End If
                ' FLD8 is MDLR on every one-line item, but this path does not set PrintDlr.
                ' Whether H shows it is decided by the flag test at column H when the row is
                ' written.
                FLD8 = MDLR
                ' Price field: OptKind1 uses UPCBC, OptKind3 uses QUP and Optkind4 uses UPUDR.
                ' Otherwise SASOINV uses UPBRANCH and every other form uses UPINV. The decimals
                ' option picks the format: OptDci0 none, OptDci1 one, OptDci3 three, OptDci4 four,
                ' anything else two. The same chain appears in each price block below and again
                ' for column I's NumberFormat, so a new choice has to be added everywhere.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' MQUP is parsed back from the formatted text, so the amount is computed
                        ' from the price as printed, not from the stored one. Example: UPCBC
                        ' 1.2345 with the two-decimal default gives FLD9 "1.23" and MQUP 1.23.
                        ' With PSHQTY 100, FLD11 becomes "123.00" rather than 123.45. Every price
                        ' block below keeps this pairing of FLD9 and MQUP.
                        FLD9 = Format(Rs4.Fields("UPCBC").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked = True Then
                            ' The decimal formats keep a 0 before the point, so even a zero price
                            ' gives text such as "0.0" that CDbl can read back. Only the
                            ' no-decimal format can return empty text for zero. That is why that
                            ' branch uses Val: Val of empty text is 0, where CDbl would throw.
                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then
                                FLD9 = Format(Rs4.Fields("UPCBC").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then
                                    ' Example: UPCBC 2.34567 with OptDci4 gives FLD9 "2.3457" and
                                    ' MQUP 2.3457.
                                    FLD9 = Format(Rs4.Fields("UPCBC").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                Else
                                    FLD9 = Format(Rs4.Fields("UPCBC").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' OptKind3 prices from QUP through the same decimals chain. Only the source
                    ' field differs from the UPCBC block.
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD9 = Format(Rs4.Fields("QUP").Value, "##########") : MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD9 = Format(Rs4.Fields("QUP").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("QUP").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("QUP").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                    Else
                                        FLD9 = Format(Rs4.Fields("QUP").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Optkind4 reads UPUDR. If no kind option is checked, control falls
                        ' through to the choice by PRTFORM below.
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD9 = Format(Rs4.Fields("UPUDR").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPUDR").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPUDR").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                        Else
                                            FLD9 = Format(Rs4.Fields("UPUDR").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If PRTFORM = "SASOINV" Then
                                If OptDci0.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                            Else
                                                FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPINV").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPINV").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPINV").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                            Else
                                                ' Example of the default: UPINV 3.456 gives FLD9
                                                ' "3.46" and MQUP 3.46, so the amount is built from
                                                ' 3.46.
                                                FLD9 = Format(Rs4.Fields("UPINV").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If PRTFORM = "PRCEXCEL" Then
                    ' PRCEXCEL blanks only J and K here. H still receives MDLR through FLD8 when
                    ' its flag test passes.
                    FLD10 = "" : FLD11 = ""
                Else
                    ' Amount is the printed price times PSHQTY, always formatted with two decimals
                    ' whatever the price decimals option is. PRCEXCEL leaves both FLD10 and FLD11
                    ' empty.
                    FLD10 = MDLR : FLD11 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                End If
            Else
                FLD6 = "" : FLD7 = "" : FLD8 = Space(6) : FLD9 = "" : FLD10 = Space(6) : FLD11 = ""
            End If
        End If
        ' Lines after the first follow one of two layouts. With BndLin 0 there are only
        ' description lines, and the last one carries the prices. With a non-zero BndLin,
        ' description lines run up to TtlLin - BndLin and the rest hold brand and model text, with
        ' the prices on the final brand line.
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        ' With NcmLin 1 the description number lags the line by one. Example: xxi
                        ' 3 with OptDes0 gives DESVAR1 "DESP2" and DESVAR2 "DESC2". "##" adds no
                        ' padding, so xxi 12 gives "DESP11".
                        DESVAR1 = "DESP" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                ' OptDes2 sets both names to the same DESC field, so D and E show
                                ' identical text on every description line.
                                DESVAR1 = "DESC" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        ' Without NcmLin the number equals the line. Example: xxi 3 with OptDes0
                        ' reads DESP3 and DESC3.
                        DESVAR1 = "DESP" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            End If
                        End If
                    End If
                End If
                ' Only a non-blank description field fills D onward. Otherwise D to K keep the
                ' values from the previous call, while A to C were just cleared.
                If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Middle lines blank the priced columns, with six spaces in H and J. The line
                    ' equal to TtlLin closes the item and carries quantity, unit, price and
                    ' amount.
                    If xxi < TtlLin Then
                        ' A middle line shows only description text in D and E. F to K are
                        ' blanked, so no price appears before the item's last line.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        FLD5 = Rs4.Fields(DESVAR2).Value
                        FLD6 = "" : FLD7 = "" : FLD8 = Space(6) : FLD9 = "" : FLD10 = Space(6) : FLD11 = ""
                    Else
                        ' The line equal to TtlLin closes the item. It fills D and E like a middle
                        ' line, then fills quantity, unit, price and amount by the same rules as a
                        ' one-line item.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        FLD5 = Rs4.Fields(DESVAR2).Value
                        If PRTFORM = "PRCEXCEL" Then
                            FLD6 = ""
                        Else
                            ' Quantity is PSHQTY as read, with no Format applied.
                            FLD6 = Rs4.Fields("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD7 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD7 = Rs4.Fields("UNIT").Value
                        End If
                        ' On this closing line, MDLR goes into H and J only while Rect is 1.
                        ' Otherwise both get empty text, and PrintDlr "N" leaves the Pag and Rect
                        ' test below to decide.
                        If Rect = 1 Then
                            ' Example: Rect 1 gives MDLR to H and J, and PrintDlr "Y" makes both
                            ' print. Rect 4 gives empty text to both, so H and J stay empty even
                            ' if PAGTRN is "Y".
                            FLD8 = MDLR
                            PrintDlr = "Y"
                        Else
                            FLD8 = ""
                            PrintDlr = "N"
                        End If
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD9 = Format(Rs4.Fields("UPCBC").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPCBC").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPCBC").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("QUP").Value, "##########") : MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("QUP").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("QUP").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("QUP").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD9 = Format(Rs4.Fields("QUP").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPUDR").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPUDR").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPUDR").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If PRTFORM = "SASOINV" Then
                                        If OptDci0.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPINV").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPINV").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPINV").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If PRTFORM = "PRCEXCEL" Then
                            ' Under PRCEXCEL this path skips the Rect block below, so PrintDlr
                            ' keeps the value chosen for H a few lines above.
                            FLD10 = "" : FLD11 = ""
                        Else
                            ' J follows the same Rect rule as H and sets PrintDlr again to the
                            ' same value.
                            If Rect = 1 Then
                                FLD10 = MDLR
                                PrintDlr = "Y"
                            Else
                                FLD10 = ""
                                PrintDlr = "N"
                            End If
                            ' Example: price text "2.50" gives MQUP 2.5, and with PSHQTY 40 FLD11
                            ' is "100.00".
                            FLD11 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If
        Else
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        ' The NcmLin shift works as in the BndLin 0 layout: xxi 3 reads the fields
                        ' numbered 2.
                        DESVAR1 = "DESP" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##") : DESVAR2 = "DESC" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##") : DESVAR2 = "DESC" & Format(xxi, "##")
                            End If
                        End If
                    End If
                End If
                ' AndAlso stops at a DBNull field, so Trim only ever sees a real value. A null or
                ' blank description leaves D to K as the previous call set them, while A to C are
                ' already cleared.
                If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = Rs4.Fields(DESVAR1).Value
                    If Trim(Mid(FLD4, 1, 1)) = "=" Then
                        FLD4 = "-" & Mid(FLD4, 2, 29)
                    End If
                    ' Description lines in this layout set F to K to empty text, not six spaces as
                    ' in the BndLin 0 layout, and never carry prices; the prices wait for the
                    ' brand lines.
                    FLD5 = Rs4.Fields(DESVAR2).Value : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = "" : FLD11 = ""
                End If
            End If
            ' These are the last BndLin lines: TtlLin - BndLin + 1 and, for BndLin 2, also TtlLin
            ' - BndLin + 2. ELBEFEN with PIFBND shows "[FBND] BRAND" here, or empty text when FBND
            ' is blank, in place of the brand and model text.
            If xxi > TtlLin - BndLin Then
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' Example: ELBEFEN with PIFBND and FBND " AB " gives "[AB] BRAND". A blank
                        ' FBND leaves D empty.
                        If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                            If Trim(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' BndLin = 1 puts brand, both models and YEA into one D cell joined by
                            ' single spaces. Each part is trimmed, so an empty part leaves two
                            ' spaces in a row.
                            FLD4 = Trim(Rs4.Fields("BRAND").Value) & " " & Trim(Rs4.Fields("MODELA").Value) & " " & Trim(Rs4.Fields("MODELB").Value) & " " & Trim(Rs4.Fields("YEA").Value)
                        End If
                        ' Example of the guard on brand text: BRAND "=X", MODELA "M1" and blank
                        ' MODELB and YEA give "=X M1  ", which becomes "-X M1  ".
                        If Trim(Mid(FLD4, 1, 1)) = "=" Then
                            FLD4 = "-" & Mid(FLD4, 2, 29)
                        End If
                        ' This path does not assign DESVAR2. E reads whichever field name an
                        ' earlier call last stored in it.
                        FLD5 = Rs4.Fields(DESVAR2).Value
                        ' Quantity and unit follow the same PRCEXCEL and OptKind1 rules as a
                        ' one-line item.
                        If PRTFORM = "PRCEXCEL" Then
                            FLD6 = ""
                        Else
                            FLD6 = Rs4.Fields("PSHQTY").Value
                        End If
                        If OptKind1.Checked = True Then
                            FLD7 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD7 = Rs4.Fields("UNIT").Value
                        End If
                        ' The brand line that closes the item forces PrintDlr to "Y", so H and J
                        ' show MDLR whatever Rect and Pag are.
                        FLD8 = MDLR : PrintDlr = "Y"
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD9 = Format(Rs4.Fields("UPCBC").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPCBC").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPCBC").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("QUP").Value, "##########") : MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("QUP").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("QUP").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("QUP").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD9 = Format(Rs4.Fields("QUP").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPUDR").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPUDR").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPUDR").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If PRTFORM = "SASOINV" Then
                                        If OptDci0.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                    Else
                                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If OptDci0.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPINV").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                        Else
                                            If OptDci1.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPINV").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                            Else
                                                If OptDci3.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPINV").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                                Else
                                                    If OptDci4.Checked = True Then
                                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                    Else
                                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If PRTFORM = "PRCEXCEL" Then
                            FLD10 = "" : FLD11 = ""
                        Else
                            ' Example: UPINV 1.5 with the two-decimal default and PSHQTY 12 gives
                            ' I "1.50" and K "18.00".
                            FLD10 = MDLR : FLD11 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                    ' For BndLin = 2 the first brand line sets only D. E to K keep the values from
                    ' the previous call, and the prices come on the next line.
                    If BndLin = 2 Then
                        ' Example for BndLin 2: BRAND "XY" and MODELA "M1" give "XY M1" on line
                        ' TtlLin - 1.
                        If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                            If Trim(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            FLD4 = Trim(Rs4.Fields("BRAND").Value) & " " & Trim(Rs4.Fields("MODELA").Value)
                        End If
                    End If
                End If
                ' The second brand line equals TtlLin when BndLin is 2 and carries MODELB and YEA
                ' together with the prices.
                If xxi = TtlLin - BndLin + 2 Then
                    ' For ELBEFEN with PIFBND, both brand lines of a BndLin 2 item get the same
                    ' "[FBND] BRAND" text.
                    If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                        If Trim(Rs4.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(Rs4.Fields("FBND").Value) & "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' Example: MODELB "MB" with a blank YEA gives "MB " with one trailing
                        ' space.
                        FLD4 = Trim(Rs4.Fields("MODELB").Value) & " " & Trim(Rs4.Fields("YEA").Value)
                    End If
                    If Trim(Mid(FLD4, 1, 1)) = "=" Then
                        FLD4 = "-" & Mid(FLD4, 2, 29)
                    End If
                    ' DESVAR2 is not set in this call either. It holds the name built by this
                    ' item's last description line, or a name from an earlier item if this item
                    ' had no description lines.
                    FLD5 = Rs4.Fields(DESVAR2).Value
                    If PRTFORM = "PRCEXCEL" Then
                        FLD6 = ""
                    Else
                        FLD6 = Rs4.Fields("PSHQTY").Value
                    End If
                    If OptKind1.Checked = True Then
                        FLD7 = Rs4.Fields("CUNIT").Value
                    Else
                        FLD7 = Rs4.Fields("UNIT").Value
                    End If

                    ' Under PRCEXCEL, FLD10 is empty below, so J prints empty text even though
                    ' PrintDlr lets it through.
                    FLD8 = MDLR : PrintDlr = "Y"
                    If OptKind1.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD9 = Format(Rs4.Fields("UPCBC").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD9 = Format(Rs4.Fields("UPCBC").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPCBC").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPCBC").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                    Else
                                        FLD9 = Format(Rs4.Fields("UPCBC").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD9 = Format(Rs4.Fields("QUP").Value, "##########") : MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("QUP").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("QUP").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("QUP").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                        Else
                                            FLD9 = Format(Rs4.Fields("QUP").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD9 = Format(Rs4.Fields("UPUDR").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPUDR").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPUDR").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPUDR").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                            Else
                                                FLD9 = Format(Rs4.Fields("UPUDR").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If PRTFORM = "SASOINV" Then
                                    If OptDci0.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPBRANCH").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                                                Else
                                                    FLD9 = Format(Rs4.Fields("UPBRANCH").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD9 = Format(Rs4.Fields("UPINV").Value, "##########") : MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD9 = Format(Rs4.Fields("UPINV").Value, "#######0.0") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD9 = Format(Rs4.Fields("UPINV").Value, "#####0.000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD9 = Format(Rs4.Fields("UPINV").Value, "####0.0000") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                Else
                                                    FLD9 = Format(Rs4.Fields("UPINV").Value, "######0.00") : MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If PRTFORM = "PRCEXCEL" Then
                        FLD10 = "" : FLD11 = ""
                    Else
                        FLD10 = MDLR : FLD11 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If

        ' RowTrn holds the last written sheet row, so it is advanced first to make this call write
        ' the next row. Rect and PAGEREST advance at the end for the same row, and the remark row
        ' advances all three again.
        RowTrn = RowTrn + 1

        ' Height, font and vertical alignment cover A to K in one call. LINH is also what PAGEREST
        ' loses below, so row height and the remaining page space stay in step.
        oXL.Range("A" & RowTrn, "K" & RowTrn).RowHeight = LINH
        ' Every row uses the fixed font name, while FONTSZ and LINH come from outside this method.
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "K" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn '"NO."
        oXL.Range(Range1).HorizontalAlignment = 3
        ' The outer edges of the row use style 9 (A left, K right) and the inner dividers use
        ' style 3. Keep that pairing when a column is added or moved.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' This bottom-edge rule is repeated for every column. The line equal to TtlLin closes the
        ' item with a continuous bottom edge. The one exception is RT with OptRmk0 on a one-line
        ' item whose NBRLINE is "2": there the remark row written afterwards takes the closing
        ' edge. A change to this rule must be made in all eleven copies and in the remark row.
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                ' Example: RT with OptRmk0, TtlLin 1 and option 14 sets NBRLINE to "2". Both tests
                ' fail, so A gets no bottom edge here. With option 2 instead, NBRLINE is "1" and
                ' the edge is drawn.
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & RowTrn 'NBR1
        oXL.Range(Range1).HorizontalAlignment = 2
        ' NUM3 gives three 0 placeholders ahead of nineteen # ones, so a numeric 123 in the cell
        ' displays as 000123.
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
        ' B, like C, D, E, G and I, gets the inner divider style on its right.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        oXL.Range(Range1).Text = FLD2
        Range1 = "C" & RowTrn 'NBR2
        oXL.Range(Range1).HorizontalAlignment = 2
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
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        oXL.Range(Range1).Text = FLD3
        ' D carries the item text: the NCMNBR line, a description, or brand and model text. This
        ' method sets no number format on it.
        Range1 = "D" & RowTrn 'MODEL
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        oXL.Range(Range1).Text = FLD4
        ' E shows the second description field, or whatever an earlier call left in FLD5 when the
        ' current path did not assign it.
        Range1 = "E" & RowTrn 'DESC1
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        oXL.Range(Range1).Text = FLD5
        ' F holds the quantity. Unlike A to E, this method sets no right-edge style on F, nor on H
        ' and J further on.
        Range1 = "F" & RowTrn 'QTY
        oXL.Range(Range1).HorizontalAlignment = 4
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        ' FLD6 is PSHQTY on a line that carries prices and empty text on other lines or under
        ' PRCEXCEL.
        oXL.Range(Range1).Value = FLD6
        Range1 = "G" & RowTrn 'UNIT
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        ' G gets CUNIT or UNIT on a line that carries prices; other lines blank it.
        oXL.Range(Range1).Value = FLD7
        Range1 = "H" & RowTrn 'MODEL RATE
        oXL.Range(Range1).HorizontalAlignment = 4
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        ' Example: NcmLin 0, Pag 1, Rect 1 and both flags "N" show FLD8 in H. The same row with
        ' Pag 2, or with Rect 3, shows empty text.
        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD8
        Else
            ' NcmLin 1 widens the test to Rect 1 and 2 when Pag is 1, so the row after the NCMNBR
            ' line also qualifies.
            If NcmLin = 1 Then
                If Rect <= 2 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD8
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD8
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        Range1 = "I" & RowTrn  'UNIT RATE
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If

        ' Column I's format matches the decimals option used for FLD9 above. FLD9 is already
        ' rounded text, so this only controls display, but the two chains must change together.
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
        oXL.Range(Range1).Value = FLD9

        ' J shows FLD10, which is MDLR, six spaces or empty text depending on the line.
        Range1 = "J" & RowTrn 'BC#
        oXL.Range(Range1).HorizontalAlignment = 4
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        ' PAGTRN and PrintDlr are cleared only after J is written, because column H above tests
        ' the same flags. Clearing them at H would leave J empty on the row that should show MDLR.
        If PAGTRN = "Y" Or PrintDlr = "Y" Then
            oXL.Range(Range1).Value = FLD10
            PAGTRN = "N" : PrintDlr = "N"
        Else
            ' The test mirrors the one for H, so on a given row both columns pass or both fail.
            If NcmLin = 1 Then
                If Rect <= 2 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD10
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD10
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        Range1 = "K" & RowTrn 'AMOUNT 
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                If xxi = TtlLin And TtlLin >= 2 Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    If xxi = TtlLin And TtlLin = 1 And NBRLINE = "1" Then
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Else
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
        Else
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
        End If
        ' K always shows thousands separators and two decimals, whatever the price decimals option
        ' is.
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        ' FLD11 is empty on every row that carries no price, so K is blank on description and
        ' NCMNBR rows.
        oXL.Range(Range1).Value = FLD11
        ' Rect grows by one for each row written, and the Pag test above reads it. PAGEREST drops
        ' by LINH for the same row.
        Rect = Rect + 1
        PAGEREST = PAGEREST - LINH
        '------BL.NO.-----------
        If CaseType = "RT" And OptRmk0.Checked = True And Trim(FldRmkNbr) <> "" Then
            If TtlLin = 1 And xxi = 1 Then
                ' The extra row advances RowTrn, Rect and PAGEREST like a normal line, so the page
                ' bookkeeping counts it.
                RowTrn = RowTrn + 1
                ' Here xxi and TtlLin are both 1, so every xxi = TtlLin test in this block is
                ' true. Each cell of this row therefore gets the closing bottom edge that the main
                ' row skipped when NBRLINE was "2".
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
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
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                ' The remark number sits under the order number in B. It takes B's leading-zero
                ' format from FLD2's class, not from its own digits.
                oXL.Range(Range1).Value = FldRmkNbr

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                ' C of this row gets a number format only for the plain NUM class, and its value
                ' is empty text in any case.
                If Fld3Nbr = "NUM" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                End If
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).Value = ""
                '------DESC.-----------
                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).Value = ""

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = ""
                Else
                    If Rect = 1 And Pag = 1 Then
                        oXL.Range(Range1).Value = ""
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                ' H of this row takes the price decimals format, though it only receives empty
                ' text.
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
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = ""
                    PAGTRN = "N"
                Else
                    If Rect = 1 And Pag = 1 Then
                        oXL.Range(Range1).Value = ""
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If

                Range1 = "J" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                ' The remark row stops at J, which takes the outer right style 9. K of this row is
                ' neither formatted nor written.
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                ' J gets the amount format used for K in the main row, and empty text.
                oXL.Range(Range1).NumberFormat = "#,###,##0.00"
                oXL.Range(Range1).Value = ""
                ' Example: LINH 15 and PAGEREST 100 before the call leave PAGEREST at 70 and Rect
                ' two higher for a one-line RT item with a remark number.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
            Else
                If xxi = 2 Then
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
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
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(Range1).Value = FldRmkNbr
                End If
            End If
        End If

    End Sub
End Class
