' Builds one row of an item table in the open Excel sheet from the current Rs4 record. It first
' fills FLD1 to FLD10 for line xxi of an item with TtlLin lines, the last BndLin of which hold
' brand and model text, and then writes them to columns A to J. Form option buttons choose the
' index, reference, description, unit and price fields and the price decimals. The chosen unit
' price is kept in ExpTableStru.MQUP and multiplied by PSHQTY for the amount. Fields a call leaves
' unassigned keep their earlier values, and RowTrn, Rect, PAGTRN and PAGEREST change on each call,
' so the output depends on the order of calls.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Every input is class state (xxi, TtlLin, BndLin,
    ''' Rs4, ExpTableStru, FONTSZ, LINH, PAGTRN, Rect, Pag, RowTrn) or a form option button, and
    ''' every result is a side effect on that state or on the sheet behind oXL. The first part
    ''' decides FLD1 to FLD10 for line xxi, and the second part writes one sheet row from them. Rs4
    ''' must already sit on the item's record, because every field is read from its current row.
    ''' DESVAR1, Range1 and MQUP are overwritten as working values.
    ''' </summary>
    Sub ExcelFldKind2Hks()
        ' Index, reference numbers and the first description line are set only on an item's first
        ' line. Later lines clear them below.
        If xxi = 1 Then
            If OptIndex1.Checked Then
                ' The index source is CSREC for OptIndex1, SRCN for OptIndex0 and ITMREC
                ' otherwise. It is shown with a trailing dot, so 7 becomes "7.".
                FLD1 = Format(Rs4("CSREC").Value, "####") & "."
            Else
                If OptIndex0.Checked Then
                    FLD1 = Format(Rs4("SRCN").Value, "####") & "."
                Else
                    ' Because "####" has no zero placeholder, an index of 0 formats to an empty
                    ' string and the cell gets only ".". A fractional value is rounded, so 12.6
                    ' becomes "13.".
                    FLD1 = Format(Rs4("ITMREC").Value, "####") & "."
                End If
            End If
            ' OptNbr20 leaves both reference columns empty. OptNbr1 to 5 fill one column, and 6 to
            ' 19 fill a pair. With no option checked, CODENBR alone is used.
            If OptNbr20.Checked Then
                ' Both reference fields are assigned empty strings rather than left alone.
                ' Otherwise they would still hold the text from the previous call.
                FLD2 = ""
                FLD3 = ""
            Else
                ' The buttons are tested in a fixed order, and the first checked one decides.
                ' Every single-column choice assigns an empty FLD3, because FLD3 is class state
                ' and would otherwise carry column C over from the previous call.
                If OptNbr1.Checked Then
                    FLD2 = Rs4("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked Then
                        FLD2 = Rs4("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked Then
                            FLD2 = Rs4("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked Then
                                FLD2 = Rs4("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked Then
                                    FLD2 = Rs4("PINBR").Value
                                    FLD3 = ""
                                Else
                                    ' Options 6 to 19 are pairs: column B gets the first field and
                                    ' column C the second. Options 6 to 9 start with CODENBR, 10
                                    ' to 13 with CBCNBR, 14 to 16 with NBR, and 17 and 18 with
                                    ' OURNBR. Option 19 pairs FCTYNBR with PINBR.
                                    If OptNbr6.Checked Then 'codenbr + nbr
                                        FLD2 = Rs4("CODENBR").Value
                                        FLD3 = Rs4("NBR").Value
                                    Else
                                        If OptNbr7.Checked Then
                                            FLD2 = Rs4("CODENBR").Value
                                            FLD3 = Rs4("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked Then
                                                FLD2 = Rs4("CODENBR").Value
                                                FLD3 = Rs4("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked Then
                                                    FLD2 = Rs4("CODENBR").Value
                                                    FLD3 = Rs4("PINBR").Value
                                                Else
                                                    If OptNbr10.Checked Then 'cbcnbr 
                                                        FLD2 = Rs4("CBCNBR").Value
                                                        FLD3 = Rs4("NBR").Value
                                                    Else
                                                        If OptNbr11.Checked Then
                                                            FLD2 = Rs4("CBCNBR").Value
                                                            FLD3 = Rs4("OURNBR").Value
                                                        Else
                                                            If OptNbr12.Checked Then
                                                                FLD2 = Rs4("CBCNBR").Value
                                                                FLD3 = Rs4("FCTYNBR").Value
                                                            Else
                                                                If OptNbr13.Checked Then
                                                                    FLD2 = Rs4("CBCNBR").Value
                                                                    FLD3 = Rs4("PINBR").Value
                                                                Else
                                                                    If OptNbr14.Checked Then 'nbr
                                                                        FLD2 = Rs4("NBR").Value
                                                                        FLD3 = Rs4("OURNBR").Value
                                                                    Else
                                                                        If OptNbr15.Checked Then
                                                                            FLD2 = Rs4("NBR").Value
                                                                            FLD3 = Rs4("FCTYNBR").Value
                                                                        Else
                                                                            If OptNbr16.Checked Then
                                                                                FLD2 = Rs4("NBR").Value
                                                                                FLD3 = Rs4("PINBR").Value
                                                                            Else
                                                                                If OptNbr17.Checked Then 'ournbr
                                                                                    FLD2 = Rs4("OURNBR").Value
                                                                                    FLD3 = Rs4("FCTYNBR").Value
                                                                                Else
                                                                                    If OptNbr18.Checked Then
                                                                                        FLD2 = Rs4("OURNBR").Value
                                                                                        FLD3 = Rs4("PINBR").Value
                                                                                    Else
                                                                                        If OptNbr19.Checked Then
                                                                                            FLD2 = Rs4("FCTYNBR").Value
                                                                                            FLD3 = Rs4("PINBR").Value
                                                                                        Else
                                                                                            FLD2 = Rs4("CODENBR").Value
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
            ' OptDes picks the description field family: DESP, DESE, DESC, or DES by default.
            ' Lines after the first use the same prefix followed by their line number.
            If OptDes0.Checked Then
                FLD4 = Rs4("DESP1").Value
            Else
                If OptDes1.Checked Then
                    FLD4 = Rs4("DESE1").Value
                Else
                    If OptDes2.Checked Then
                        FLD4 = Rs4("DESC1").Value
                    Else
                        FLD4 = Rs4("DES1").Value
                    End If
                End If
            End If
            If TtlLin <= 1 Then
                ' PRTFORM "QTPRT" leaves the quantity empty. The same test recurs in every block
                ' that builds a price line, so each copy repeats this rule.
                If ExpTableStru.PRTFORM = "QTPRT" Then
                    ' FLD5 is assigned an empty string instead of being skipped because it is
                    ' class state. Without this, column E would show a quantity left from an
                    ' earlier call.
                    FLD5 = ""
                Else
                    ' The quantity is shown without decimals. With only "#" placeholders, a zero
                    ' quantity shows as an empty cell.
                    FLD5 = Format(Rs4("PSHQTY").Value, "#######")
                End If
                ' The unit follows the same OptKind1 choice as the price, so CUNIT goes with UPCBC
                ' and UNIT goes with the other price fields.
                If OptKind1.Checked Then
                    FLD6 = Rs4("CUNIT").Value
                Else
                    FLD6 = Rs4("UNIT").Value
                End If
                ' FLD7 always gets MDLR here, but column G shows it only on rows picked by the
                ' PAGTRN and Rect/Pag test near the end. Other rows write an empty cell, whatever
                ' FLD7 holds.
                FLD7 = ExpTableStru.MDLR
                ' The unit price comes from UPCBC for OptKind1, QUP for OptKind3, UPUDR for
                ' OptKind4 and UPINV otherwise. The same choice is repeated everywhere a price
                ' line is built. Each copy must set both FLD8 and MQUP, because FLD10 is computed
                ' from MQUP and not from FLD8.
                If OptKind1.Checked Then
                    ' OptDci0, 1, 3 and 4 give 0, 1, 3 and 4 decimals, and any other choice falls
                    ' through to 2 decimals. Column H below takes its NumberFormat from the same
                    ' options, so the two chains must stay matched.
                    If OptDci0.Checked Then
                        ' The no-decimal pattern has no zero placeholder, so a zero price formats
                        ' to an empty string. Val turns that into 0, where CDbl would raise an
                        ' exception on empty text. The other patterns contain a "0" digit and
                        ' always yield a number, so CDbl is used for them. Example: UPCBC 12.6
                        ' shows as "13" and MQUP becomes 13.
                        FLD8 = Format(Rs4("UPCBC").Value, "##########")
                        ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                    Else
                        If OptDci1.Checked Then
                            FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                            ' Format and CDbl both follow the current culture's decimal separator,
                            ' so the text parses back to the value shown. Example: 3.456 with one
                            ' decimal shows "3.5", and MQUP becomes 3.5.
                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked Then
                                ' With three decimals, 0.1234 shows as "0.123" and MQUP becomes
                                ' 0.123. The "0" before the point keeps the leading zero.
                                FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked Then
                                    ' Four decimals keep the most precision among these choices,
                                    ' so 2.5 shows as "2.5000" and MQUP becomes 2.5.
                                    FLD8 = Format(Rs4("UPCBC").Value, "####0.0000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "####0.0000"))
                                Else
                                    ' MQUP is read back from the formatted text, so the amount is
                                    ' computed from the unit price already rounded to the shown
                                    ' decimals. Example with two decimals: UPCBC 1.2345 shows as
                                    ' "1.23" and MQUP becomes 1.23, so 100 pieces give an amount
                                    ' of 123.00, not 123.45.
                                    FLD8 = Format(Rs4("UPCBC").Value, "######0.00")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' OptKind3 reads QUP and OptKind4 reads UPUDR, and any state that is not
                    ' OptKind1 ends in the UPINV branch. All three use UNIT as the unit, set
                    ' above. Each inner chain is the same OptDci ladder as for UPCBC, with only
                    ' the field name changed.
                    If OptKind3.Checked Then
                        If OptDci0.Checked Then
                            FLD8 = Format(Rs4("QUP").Value, "##########")
                            ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                        Else
                            If OptDci1.Checked Then
                                FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked Then
                                    FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked Then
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
                        If OptKind4.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked Then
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
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs4("UPINV").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked Then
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
                ' With the QTPRT form the unit price is kept, but the second currency cell and the
                ' amount stay empty.
                If ExpTableStru.PRTFORM = "QTPRT" Then
                    FLD9 = ""
                    FLD10 = ""
                Else
                    FLD9 = ExpTableStru.MDLR
                    ' The amount is MQUP times PSHQTY, always shown with two decimals whatever
                    ' precision the unit price has. Example: MQUP 0.125 with three decimals and 40
                    ' pieces gives "5.00".
                    FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                End If
            Else
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space(6)
                FLD8 = ""
                FLD9 = Space(6)
                ' Column J of this first row is written blank, so the amount appears only on the
                ' row that carries the price.
                FLD10 = ""
            End If
        End If
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                ' FLD1 to FLD3 are cleared for every line in range, but FLD4 to FLD10 change only
                ' when the description test below passes. Otherwise the row is written with FLD4
                ' to FLD10 as the previous call left them.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' This line's fields are set only when its description field holds text.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim$(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Lines before the last one show description only.
                    If xxi < TtlLin Then
                        ' Reaching this point means the field is neither DBNull nor blank. AndAlso
                        ' keeps Trim from being called on a DBNull value.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        ' The last line carries its own description plus quantity, unit, unit
                        ' price and amount, so with BndLin 0 the price sits on the item's bottom
                        ' row. This happens only when that last description holds text.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If ExpTableStru.PRTFORM = "QTPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs4("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked Then
                            FLD6 = Rs4("CUNIT").Value
                        Else
                            FLD6 = Rs4("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs4("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked Then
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
                            If OptKind3.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs4("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked Then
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
                                If OptKind4.Checked Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked Then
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
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs4("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked Then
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
                        ' The amount uses the MQUP just set above for this line, so it is based on
                        ' the same rounded price that column H shows.
                        If ExpTableStru.PRTFORM = "QTPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If
        Else
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' This is the same prefix chain as in the BndLin 0 branch. Both copies and the
                ' line-1 chain must pick the same family.
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' As in the BndLin 0 branch, AndAlso keeps Trim off DBNull values. A null or blank
                ' field leaves FLD4 to FLD10 as the previous call set them.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim$(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Here the currency fields become empty strings, not six spaces as in the
                    ' BndLin 0 branch.
                    FLD4 = Rs4.Fields(DESVAR1).Value
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            ' These are the brand lines after the description lines. With BndLin = 1 a single line
            ' holds "BRAND MODELA MODELB YEA" plus quantity, price and amount. With BndLin = 2 the
            ' text is split over two lines, and only the second line carries the price.
            If xxi > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' Each part is trimmed before the parts are joined with single spaces, so
                        ' padded field text does not widen the cell. An empty part still leaves
                        ' its separator, so an empty MODELB gives two spaces between MODELA and
                        ' YEA.
                        FLD4 = Trim(Rs4("BRAND").Value) & " " & Trim(Rs4("MODELA").Value) & " " & Trim(Rs4("MODELB").Value) & " " & Trim(Rs4("YEA").Value)
                        If ExpTableStru.PRTFORM = "QTPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs4("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked Then
                            FLD6 = Rs4("CUNIT").Value
                        Else
                            FLD6 = Rs4("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs4("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked Then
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
                            If OptKind3.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs4("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked Then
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
                                If OptKind4.Checked Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked Then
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
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs4("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                            Else
                                                If OptDci4.Checked Then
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
                        If ExpTableStru.PRTFORM = "QTPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            ' PSHQTY is multiplied as stored, while column E shows it rounded.
                            ' MQUP 2.5 with PSHQTY 7.4 gives "18.50", though column E shows 7.
                            FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                        End If
                    End If
                    ' On the first of two brand lines only the description text changes here.
                    ' Quantity and price go on the next line.
                    If BndLin = 2 Then
                        ' Only FLD4 is assigned for this line. FLD5 to FLD10 are not touched, so
                        ' the row shows whatever the previous call left in them.
                        FLD4 = Trim(Rs4("BRAND").Value) & " " & Trim(Rs4("MODELA").Value)
                    End If
                End If
                If xxi = TtlLin - BndLin + 2 Then
                    ' This is the second half of the brand text. Together with the line before, it
                    ' splits BRAND MODELA and MODELB YEA across two rows.
                    FLD4 = Trim(Rs4("MODELB").Value) & " " & Trim(Rs4("YEA").Value)
                    If ExpTableStru.PRTFORM = "QTPRT" Then
                        FLD5 = ""
                    Else
                        ' The quantity goes on the second brand line, beside the price, and not on
                        ' the first brand line.
                        FLD5 = Format(Rs4("PSHQTY").Value, "#######")
                    End If
                    If OptKind1.Checked Then
                        FLD6 = Rs4("CUNIT").Value
                    Else
                        FLD6 = Rs4("UNIT").Value
                    End If
                    FLD7 = ExpTableStru.MDLR
                    ' This price ladder is the same as the other copies in fields and decimals, so
                    ' the amount below matches the price shown.
                    If OptKind1.Checked Then
                        If OptDci0.Checked Then
                            FLD8 = Format(Rs4("UPCBC").Value, "##########")
                            ExpTableStru.MQUP = Val(Format(Rs4("UPCBC").Value, "##########"))
                        Else
                            If OptDci1.Checked Then
                                FLD8 = Format(Rs4("UPCBC").Value, "#######0.0")
                                ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked Then
                                    FLD8 = Format(Rs4("UPCBC").Value, "#####0.000")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("UPCBC").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked Then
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
                        If OptKind3.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs4("QUP").Value, "##########")
                                ExpTableStru.MQUP = Val(Format(Rs4("QUP").Value, "##########"))
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(Rs4("QUP").Value, "#######0.0")
                                    ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#######0.0"))
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(Rs4("QUP").Value, "#####0.000")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("QUP").Value, "#####0.000"))
                                    Else
                                        If OptDci4.Checked Then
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
                            If OptKind4.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs4("UPUDR").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("UPUDR").Value, "##########"))
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(Rs4("UPUDR").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(Rs4("UPUDR").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPUDR").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked Then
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
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs4("UPINV").Value, "##########")
                                    ExpTableStru.MQUP = Val(Format(Rs4("UPINV").Value, "##########"))
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(Rs4("UPINV").Value, "#######0.0")
                                        ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#######0.0"))
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(Rs4("UPINV").Value, "#####0.000")
                                            ExpTableStru.MQUP = CDbl(Format(Rs4("UPINV").Value, "#####0.000"))
                                        Else
                                            If OptDci4.Checked Then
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
                    If ExpTableStru.PRTFORM = "QTPRT" Then
                        FLD9 = ""
                        FLD10 = ""
                    Else
                        FLD9 = ExpTableStru.MDLR
                        ' MQUP here is the value just set for this second brand line, not one left
                        ' from an earlier line.
                        FLD10 = Format(ExpTableStru.MQUP * Rs4("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If
        ' RowTrn is advanced before writing, so it always holds the last row written and each call
        ' writes exactly one row.
        RowTrn = RowTrn + 1
        ' Range1 is reused as the address of each cell in turn, column letter plus RowTrn, so each
        ' block must reset it before touching its cell.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The left edge of column A and the right edge of column J use a different line style from
        ' the inner dividers, which frames the table.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        ' Only column A sets a left border, so the row's left edge comes from here alone.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Only the item's last line gets a continuous bottom border, so all lines of one item sit
        ' inside one box.
        If xxi = TtlLin Then
            ' Borders are only added here and never removed. A row that is not the item's last
            ' keeps whatever bottom border its cells already had.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        ' Setting RowHeight through one cell sets the whole row. All ten columns repeat it with
        ' the same LINH, so the result equals setting it once.
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Columns A, B, C, D, F and H put style 3 on their right edge as inner dividers, and
        ' column J uses 9.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column B receives FLD2 as taken from the record. It is empty on later lines and with
        ' OptNbr20.
        oXL.Range(Range1).Value = FLD2
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column C is empty on later lines and for every single-column reference option.
        oXL.Range(Range1).Value = FLD3
        ' Column D holds FLD4, whichever description, brand or model text this line chose.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD4
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD5
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column F gets the unit on price rows and an empty value on every other row.
        oXL.Range(Range1).Value = FLD6
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column G shows the currency only when PAGTRN is "Y" or this is the first row written on
        ' page 1 (Rect = 1 and Pag = 1). On every other row the cell is written empty, whatever
        ' FLD7 holds.
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            ' Rect and Pag must both be exactly 1. For example, the first row of page 2 shows no
            ' currency unless PAGTRN is "Y".
            If (Rect = 1) And (Pag = 1) Then
                oXL.Range(Range1).Value = FLD7
            Else
                ' An empty value is written rather than skipping the cell, so a currency left in
                ' it from before is replaced.
                oXL.Range(Range1).Value = ""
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
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Excel turns numeric text into a number when it is assigned, so the decimals shown come
        ' from this NumberFormat and not from the text in FLD8. Without it "12.50" would show as
        ' 12.5.
        If OptDci0.Checked Then
            ' Each pattern here is the same string used for FLD8 and MQUP above, so the cell and
            ' the stored price agree in decimals. For example, OptDci3 gives "#####0.000" in both
            ' places.
            oXL.Range(Range1).NumberFormat = "##########"
        Else
            If OptDci1.Checked Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            Else
                If OptDci3.Checked Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                Else
                    If OptDci4.Checked Then
                        oXL.Range(Range1).NumberFormat = "####0.0000"
                    Else
                        oXL.Range(Range1).NumberFormat = "######0.00"
                    End If
                End If
            End If
        End If
        ' With OptDci0 and a zero price, FLD8 is empty, so column H stays blank rather than
        ' showing 0.
        oXL.Range(Range1).Value = FLD8
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' PAGTRN is reset only here, after column G has already read it, so both currency cells of
        ' this row show the currency. Moving the reset earlier would leave one of them empty.
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            PAGTRN = "N"
        Else
            If (Rect = 1) And (Pag = 1) Then
                oXL.Range(Range1).Value = FLD9
            Else
                oXL.Range(Range1).Value = ""
            End If
        End If
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Fixed at two decimals to match the format of FLD10.
        oXL.Range(Range1).NumberFormat = "######0.00"
        ' An empty FLD10, as on QTPRT rows and rows without a price, leaves the cell blank despite
        ' the number format.
        oXL.Range(Range1).Value = FLD10
        ' Rect counts the rows written, and the Rect = 1 tests above rely on it. PAGEREST drops by
        ' the height of this row so the remaining page space stays current.
        Rect = Rect + 1
        PAGEREST = PAGEREST - LINH
    End Sub
End Class
