' Builds one sheet row of an item block in Excel. It picks the row's text and figures from the
' current Rs4 record according to the option controls, then formats and writes ten cells, A to J,
' of row RowTrn through oXL. The caller sets xxi, TtlLin and BndLin before each call, and
' comparing them decides the row's role: first row, description row, brand row, or the row that
' carries the figures. FLD1 to FLD10, MQUP and DESVAR1 are not declared here, so they keep their
' values between calls; the rows of one record must therefore be written in rising xxi order
' before Rs4 moves on. Each call also advances RowTrn and Rect, lowers PAGEREST and may clear
' PAGTRN. The Excel alias names the border enums used for the cell frames.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills FLD1 to FLD10 for row xxi of the current Rs4 item, then writes them to columns A to J
    ''' of the next sheet row. It is meant to be called once per row, with xxi running from 1 to
    ''' TtlLin. The last BndLin of those rows hold brand and model text in place of description. For
    ''' example, TtlLin 5 with BndLin 2 gives: row 1 with number, codes and first description; rows
    ''' 2 and 3 with further description; row 4 with brand and model A; and row 5 with model B,
    ''' year, quantity, price and amount. The FLD values are not all reset between calls, so a row
    ''' can reuse what the previous row left.
    ''' </summary>
    Public Sub ExcelFldKind2Hks()
        ' This block runs only for the first row, but the BndLin tests further down run for every
        ' row, row 1 included. So when TtlLin equals BndLin, row 1 also counts as a brand row.
        ' With TtlLin 2 and BndLin 2, the test 1 > 2 - 2 holds and so does 1 = 2 - 2 + 1. FLD1 to
        ' FLD3 are then cleared again, and FLD4 becomes brand and model A in place of the first
        ' description.
        If xxi = 1 Then
            ' OptIndex1 is tested first, so if it and OptIndex0 were both checked, CSREC would
            ' win. ITMREC is used only when neither of the two is checked.
            If OptIndex1.Checked = True Then
                ' The item number comes from one of three counters, followed by a point, so 12
                ' gives "12.". The "####" mask prints nothing for 0, which leaves only ".".
                FLD1 = Format(Rs4.Fields("CSREC").Value, "####") & "."
            Else
                If OptIndex0.Checked = True Then
                    ' Reached only when OptIndex1 is unchecked. SRCN gets the same mask and
                    ' trailing point as the other two counters, so column A has the same shape of
                    ' text whichever counter is chosen.
                    FLD1 = Format(Rs4.Fields("SRCN").Value, "####") & "."
                Else
                    FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."
                End If
            End If
            ' Columns B and C take up to two codes, chosen by one option. OptNbr20 leaves both
            ' empty, and OptNbr1 to OptNbr5 fill B only. With none of the listed options checked,
            ' B gets CODENBR and C stays empty.
            If OptNbr20.Checked = True Then
                ' OptNbr20 is tested before every other code option, so it overrides any of them
                ' that is also checked and leaves both code columns blank on the item's first row.
                FLD2 = ""
                FLD3 = ""
            Else
                If OptNbr1.Checked = True Then
                    ' The code is copied from the record as it stands, with no formatting or
                    ' trimming applied here, so any padding stored in the field reaches column B
                    ' unchanged.
                    FLD2 = Rs4.Fields("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD2 = Rs4.Fields("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD2 = Rs4.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                FLD2 = Rs4.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    ' OptNbr1 to OptNbr5 each pick one of CBCNBR, NBR, OURNBR,
                                    ' FCTYNBR and PINBR, in that order. None of them picks
                                    ' CODENBR, which appears alone only through the final fallback
                                    ' below.
                                    FLD2 = Rs4.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    ' From here on, each option fills both code columns with a
                                    ' pair.
                                    If OptNbr6.Checked = True Then
                                        ' OptNbr6 to OptNbr19 cover fourteen pairs drawn from the
                                        ' six code fields. Each pair is ordered so that the field
                                        ' earlier in the list CODENBR, CBCNBR, NBR, OURNBR,
                                        ' FCTYNBR, PINBR goes to column B and the later one to
                                        ' column C. The one pair never offered is CODENBR with
                                        ' CBCNBR.
                                        FLD2 = Rs4.Fields("CODENBR").Value
                                        FLD3 = Rs4.Fields("NBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD2 = Rs4.Fields("CODENBR").Value
                                            FLD3 = Rs4.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                Else
                                                    If OptNbr10.Checked = True Then
                                                        ' OptNbr10 to OptNbr13 repeat the partners of
                                                        ' OptNbr6 to OptNbr9, with CBCNBR in column B in
                                                        ' place of CODENBR.
                                                        FLD2 = Rs4.Fields("CBCNBR").Value
                                                        FLD3 = Rs4.Fields("NBR").Value
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD2 = Rs4.Fields("CBCNBR").Value
                                                            FLD3 = Rs4.Fields("OURNBR").Value
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD2 = Rs4.Fields("CBCNBR").Value
                                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value
                                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                                Else
                                                                    If OptNbr14.Checked = True Then
                                                                        ' From OptNbr14 on, the column B field moves one
                                                                        ' step down the list, and its partners are only the
                                                                        ' fields after it. So no pair appears a second time
                                                                        ' in reverse order.
                                                                        FLD2 = Rs4.Fields("NBR").Value
                                                                        FLD3 = Rs4.Fields("OURNBR").Value
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD2 = Rs4.Fields("NBR").Value
                                                                            FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD2 = Rs4.Fields("NBR").Value
                                                                                FLD3 = Rs4.Fields("PINBR").Value
                                                                            Else
                                                                                If OptNbr17.Checked = True Then
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value
                                                                                    FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value
                                                                                        FLD3 = Rs4.Fields("PINBR").Value
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value
                                                                                            FLD3 = Rs4.Fields("PINBR").Value
                                                                                        Else
                                                                                            ' Reached when none of OptNbr1 to OptNbr20 is
                                                                                            ' checked. Column B then shows CODENBR on its own, a
                                                                                            ' choice that no single option offers.
                                                                                            FLD2 = Rs4.Fields("CODENBR").Value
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
            ' Description language: the P, E and C prefixes are chosen by option, otherwise the
            ' plain DES fields are used. Row 1 reads field 1; later rows build the field name from
            ' the row number.
            If OptDes0.Checked = True Then
                ' Row 1 names its field with a literal 1. This is the same name the continuation
                ' rows' builder would produce, since Format(1, "##") gives "1", so DESP1 follows
                ' the same pattern as DESP3 or DESP10.
                FLD4 = Rs4.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then
                    FLD4 = Rs4.Fields("DESE1").Value
                Else
                    If OptDes2.Checked = True Then
                        FLD4 = Rs4.Fields("DESC1").Value
                    Else
                        ' DES1 is the fallback when none of OptDes0 to OptDes2 is checked. The
                        ' continuation rows fall back to the DES prefix under the same condition,
                        ' so one option setting gives the same language on every row of the item.
                        FLD4 = Rs4.Fields("DES1").Value
                    End If
                End If
            End If
            ' A single-row item carries quantity, unit and price on row 1. Longer items leave
            ' those columns blank here and fill them on their last row.
            If TtlLin <= 1 Then
                If PRTFORM = "QTPRT" Then
                    FLD5 = ""
                Else
                    ' The "#######" mask prints nothing for a quantity of 0.
                    FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                End If
                ' OptKind1 switches both the unit and the price, to CUNIT and UPCBC; every other
                ' kind uses UNIT.
                If OptKind1.Checked = True Then
                    ' When OptKind1 is checked, the unit comes from CUNIT. The same option also
                    ' sends the price to UPCBC below, so unit and price always come from the same
                    ' kind.
                    FLD6 = Rs4.Fields("CUNIT").Value
                Else
                    FLD6 = Rs4.Fields("UNIT").Value
                End If
                FLD7 = MDLR
                If OptKind1.Checked = True Then
                    ' Decimals: OptDci0 gives none, OptDci1 one, OptDci3 three and OptDci4 four;
                    ' any other choice gives two.
                    If OptDci0.Checked = True Then
                        ' With no decimals, the mask has no 0 placeholder, so a zero price prints
                        ' as an empty string. This branch converts with Val, which returns 0 for
                        ' that. The masks in the other branches always print at least one digit,
                        ' such as "0.0", which CDbl can read.
                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                        ' The price is formatted with the chosen mask before being converted back.
                        ' This rounds it, so the amount is the quantity times the price as
                        ' printed, not the stored price. Example: a stored price of 1.2345 with
                        ' two decimals prints "1.23" and gives MQUP 1.23, so 100 pieces give an
                        ' amount of "123.00". With no decimals, a price of 12.6 becomes 13, and 10
                        ' pieces give "130.00".
                        MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked = True Then
                            ' One decimal: a stored 12.345 prints as "12.3" and MQUP becomes 12.3,
                            ' so 4 pieces give an amount of "49.20".
                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then
                                ' Three decimals: a stored 2.34567 prints as "2.346" and MQUP
                                ' becomes 2.346, so 10 pieces give "23.46".
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then
                                    ' Leading # placeholders do not limit the digits before the
                                    ' point, so a large price still prints in full. These masks
                                    ' differ only in how many decimals they keep.
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                Else
                                    ' Two decimals is the default whenever OptDci0, OptDci1,
                                    ' OptDci3 and OptDci4 are all unchecked. Column H's number
                                    ' format below uses the same default, so the cell and the text
                                    ' agree.
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' OptKind3 takes the price from QUP, Optkind4 from UPUDR, and any other kind
                    ' from UPINV.
                    If OptKind3.Checked = True Then
                        ' Every price branch tests the decimal options in the same order, OptDci0,
                        ' OptDci1, OptDci3, OptDci4, then the two-decimal default. One option
                        ' setting therefore rounds alike whichever field the price comes from.
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                            MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                    MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                    Else
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Optkind4 is spelled with a lower-case k, as the control is named.
                        ' OptKind1 and OptKind3 are tested first, so either of them overrides it
                        ' when checked.
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' UPINV is used when none of OptKind1, OptKind3 and Optkind4 is
                            ' checked, with the same five decimal masks as the other price fields.
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' This is the same QTPRT test as for the quantity above. Both tests read PRTFORM
                ' in one call, so a row never shows a quantity while its amount is blank.
                If PRTFORM = "QTPRT" Then
                    FLD9 = ""
                    FLD10 = ""
                Else
                    FLD9 = MDLR
                    ' Quantity times the rounded price, always shown with two decimals, which
                    ' matches the number format given to column J below.
                    FLD10 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                End If
            Else
                ' Row 1 of a multi-row item shows no figures.
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space(6)
                FLD8 = ""
                FLD9 = Space(6)
                FLD10 = ""
            End If
        End If
        ' BndLin 0 means the item has no brand rows; the branch further down handles BndLin 1 and
        ' 2.
        If BndLin = 0 Then
            ' With no brand rows the limit is TtlLin itself, so every row after the first is a
            ' description row.
            If (xxi > 1) And (xxi <= TtlLin - BndLin) Then
                ' Continuation rows clear the number and both codes, so each item shows them only
                ' once, on its first row.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptDes0.Checked = True Then
                    ' The field name is the prefix plus the row number with no padding: row 3
                    ' reads DESP3 and row 10 reads DESP10. The recordset must hold such a column
                    ' for every description row.
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            ' With no language option checked, the plain DES prefix is used, so
                            ' row 4 reads DES4.
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' The code columns are cleared first, but on a null or blank field the other FLD
                ' values keep what the previous row left.
                If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Rows before the last carry text only. The last description row also carries
                    ' quantity, unit, price and amount, so the figures sit at the foot of the
                    ' item.
                    If xxi < TtlLin Then
                        ' Every column that a previous row could have filled is reset here, so a
                        ' text row before the last shows only its description.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        ' This is the row where xxi equals TtlLin. With BndLin 0 and TtlLin 3,
                        ' rows 2 and 3 both pass the range test; row 2 takes the text-only branch
                        ' above and row 3 takes this one.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If PRTFORM = "QTPRT" Then
                            FLD5 = ""
                        Else
                            ' The quantity uses the same mask as on row 1, so a quantity of 0
                            ' leaves column E empty while the amount still prints as "0.00".
                            FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        FLD7 = MDLR
                        ' Same price selection as on row 1. All four copies of this block must be
                        ' changed together so every layout prices alike.
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                                MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                    MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                            MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                        MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                        MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' QTPRT blanks the label and amount on this last row exactly as it does on
                        ' a one-row item.
                        If PRTFORM = "QTPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = MDLR
                            ' Every price path above assigns MQUP, so this amount always uses the
                            ' rounded price set in this same branch, never one left by an earlier
                            ' call.
                            FLD10 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If
        Else
            ' These are the description-only rows that come before the brand rows; all the figure
            ' columns are emptied.
            If (xxi > 1) And (xxi <= TtlLin - BndLin) Then
                ' This range holds rows 2 to TtlLin - BndLin. With TtlLin 5 and BndLin 2 it covers
                ' rows 2 and 3. With TtlLin 3 and BndLin 2 it is empty, since no xxi is both above
                ' 1 and at most 1.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' Same rule as above: on a null or blank field, FLD4 to FLD10 keep the previous
                ' row's values.
                If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Every figure column is blanked here, because with brand rows present the
                    ' figures are set only on a brand row, never on a description row.
                    FLD4 = Rs4.Fields(DESVAR1).Value
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            ' The last BndLin rows hold brand, model and year in place of description.
            If xxi > TtlLin - BndLin Then
                ' Brand rows clear the number and codes just as description rows do, so these
                ' columns stay blank down to the item's last row.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' First brand row.
                If xxi = TtlLin - BndLin + 1 Then
                    ' With one brand row, that row is also the last one, so this branch carries
                    ' all the figures. For example, TtlLin 4 and BndLin 1 make row 4 = 4 - 1 + 1
                    ' the single brand row.
                    If BndLin = 1 Then
                        ' The four fields are trimmed and joined with single spaces. An empty
                        ' field still adds its space, so a missing model gives two spaces in a
                        ' row.
                        FLD4 = Trim(Rs4.Fields("BRAND").Value) & " " & Trim(Rs4.Fields("MODELA").Value) & " " & Trim(Rs4.Fields("MODELB").Value) & " " & Trim(Rs4.Fields("YEA").Value)
                        ' The QTPRT rule is the same as on every row that carries figures.
                        If PRTFORM = "QTPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        ' Unit and price follow OptKind1 here exactly as on row 1.
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        FLD7 = MDLR
                        ' Same price selection as on row 1; keep it in step with the other copies.
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                                MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                            MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                    MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                            MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                        MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                        MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                                Else
                                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If PRTFORM = "QTPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = MDLR
                            FLD10 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                    ' With two brand rows, the first holds only brand and model A. Its figure
                    ' columns are not set here and keep the blanks of the row before, so the
                    ' figures appear on the next row.
                    If BndLin = 2 Then
                        ' This test follows the BndLin 1 test, and the two cannot both hold. With
                        ' any BndLin other than 1 or 2, nothing assigns FLD4 on this row, so it
                        ' keeps the previous call's text.
                        FLD4 = Trim(Rs4.Fields("BRAND").Value) & " " & Trim(Rs4.Fields("MODELA").Value)
                    End If
                End If
                ' This is reached only with two brand rows, since with one it equals TtlLin + 1.
                ' It is then the item's last row and carries model B, year and the figures.
                If xxi = TtlLin - BndLin + 2 Then
                    ' Model B and year are trimmed and joined like the single brand line, so a
                    ' blank model B leaves the text starting with a space.
                    FLD4 = Trim(Rs4.Fields("MODELB").Value) & " " & Trim(Rs4.Fields("YEA").Value)
                    If PRTFORM = "QTPRT" Then
                        FLD5 = ""
                    Else
                        FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                    End If
                    ' Unit and price follow OptKind1 here exactly as on row 1 and on the single
                    ' brand row.
                    If OptKind1.Checked = True Then
                        FLD6 = Rs4.Fields("CUNIT").Value
                    Else
                        FLD6 = Rs4.Fields("UNIT").Value
                    End If
                    FLD7 = MDLR
                    ' Same price selection as on row 1; keep it in step with the other copies.
                    If OptKind1.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs4.Fields("UPCBC").Value, "##########")
                            MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                                MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                    MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                                    Else
                                        FLD8 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs4.Fields("QUP").Value, "##########")
                                MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                    MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                            MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                        Else
                                            FLD8 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                            MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPUDR").Value, "##########")
                                    MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                                MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs4.Fields("UPINV").Value, "##########")
                                    MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                                MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                            Else
                                                FLD8 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                                MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If PRTFORM = "QTPRT" Then
                        FLD9 = ""
                        FLD10 = ""
                    Else
                        FLD9 = MDLR
                        ' The amount uses the rounded MQUP just set. With MQUP 2.5 and a quantity
                        ' of 12, this gives "30.00".
                        FLD10 = Format(MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If
        ' RowTrn is raised before writing, so after the call it points at the row just filled.
        RowTrn = RowTrn + 1
        ' The row number is appended to the column letter, so RowTrn 15 addresses A15. Columns B
        ' to J follow the same pattern.
        Range1 = "A" & RowTrn
        ' Font, size, alignment and borders are set on each cell at every call, so the rows need
        ' no formatting beforehand.
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        ' FONTSZ and LINH are only read here and must be set before the first call.
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        ' The left edge of A and the right edge of J share one style and form the outer frame; the
        ' inner right edges all use the other style.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The bottom edge is drawn only on the item's last row, so every item is closed by a
        ' single line however many rows it takes.
        If xxi = TtlLin Then
            ' All ten columns test the same condition, so this line runs across the full width
            ' under the item's last row.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        ' RowHeight applies to the whole sheet row, so each of the ten cells sets the same value
        ' and the row ends up LINH high.
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Column A gets number text such as "12." on row 1, and empty text on every later row,
        ' because all the later branches clear FLD1.
        oXL.Range(Range1).Value = FLD1                                 'IMPRIME VALOR
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2                      'IZQUIERDA
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Columns B and C hold the codes chosen on row 1. C stays empty for the single-code
        ' options and for the fallback.
        oXL.Range(Range1).Value = FLD2                                 'IMPRIME VALOR
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2                      'IZQUIERDA
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        oXL.Range(Range1).Value = FLD3                                 'IMPRIME VALOR
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2                      'IZQUIERDA
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Column D holds all of the item's text, since the first description, the later
        ' descriptions and the brand lines all pass through FLD4.
        oXL.Range(Range1).Value = FLD4                                 'IMPRIME VALOR
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' No right edge is drawn for E, G or I. So quantity and unit (E, F), label and price (G,
        ' H), and label and amount (I, J) each read as one boxed column.
        If xxi = TtlLin Then
            ' E gets only this bottom edge, so the closing line under the last row still spans the
            ' gap between E and F.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' FLD5 holds the quantity only on the row that carries the figures, and is empty on every
        ' other row and under QTPRT.
        oXL.Range(Range1).Value = FLD5                                 'IMPRIME VALOR
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2                      'IZQUIERDA
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Column F shows the unit on the same row as the quantity, from CUNIT or UNIT as OptKind1
        ' chose.
        oXL.Range(Range1).Value = FLD6                                 'IMPRIME VALOR
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        ' G gets no number format, so its label is written as the text it holds.
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Column G gets MDLR only when PAGTRN is "Y" or on the first row written on page 1; every
        ' other row gets an empty cell, so the label is not repeated down the page.
        If PAGTRN = "Y" Then
            ' PAGTRN is tested before Rect and Pag, so a value of "Y" prints the label on any row
            ' of any page.
            oXL.Range(Range1).Value = FLD7
        Else
            ' Rect and Pag are joined with And, which evaluates both sides, and the label shows
            ' only when both equal 1.
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD7                         'IMPRIME VALOR
            Else
                ' An empty string is written even when FLD7 holds text, so the cell is always
                ' overwritten and keeps no earlier label.
                oXL.Range(Range1).Value = ""                           'IMPRIME VALOR
            End If
        End If
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' These masks must match the ones used to build FLD8, so the cell shows the same decimals
        ' as the price the amount was computed from.
        If OptDci0.Checked = True Then
            ' Column H's mask follows only the decimal option, not OptKind, because every price
            ' field is formatted with the same five masks.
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
        oXL.Range(Range1).Value = FLD8                                 'IMPRIME VALOR
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            ' PAGTRN is cleared only here, after column G has already read it above. Clearing it
            ' any earlier would blank G on this row, so the flag covers exactly one row.
            PAGTRN = "N"
        Else
            ' Same rule as column G, so the two labels always appear on the same rows.
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD9                         'IMPRIME VALOR
            Else
                ' As in column G, writing empty text overwrites the cell whenever the label is not
                ' due.
                oXL.Range(Range1).Value = ""                           'IMPRIME VALOR
            End If
        End If
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' J alone gets the outer style on its right edge, matching A's left edge, so the ten
        ' columns sit inside one frame.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        End If
        oXL.Range(Range1).RowHeight = LINH                             'ALTURA DE LA FILA
        ' Fixed at two decimals, matching the mask FLD10 is built with.
        oXL.Range(Range1).NumberFormat = "######0.00"
        ' The amount is the last cell written, so Rect and PAGEREST change only after the whole
        ' row is on the sheet.
        oXL.Range(Range1).Value = FLD10                                'IMPRIME VALOR
        ' Rect counts the rows written and is raised only after the tests above, so Rect 1 there
        ' means the first row.
        Rect = Rect + 1
        ' PAGEREST is lowered by the same LINH given to every cell's row height, so it stays in
        ' row-height units.
        PAGEREST = PAGEREST - LINH
    End Sub

End Class
