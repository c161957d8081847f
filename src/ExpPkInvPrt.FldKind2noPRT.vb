Imports ADODB
Partial Public Class ExpPkInvPrt
    Inherits Form

    ''' <summary>
    ''' Builds the printed columns for line xxi of the current invoice item in Rs4, then adds a
    ''' goods record for that item to Rs21. FLD1 to FLD10, NBRLINE and DESVAR1 are form-level. Any
    ''' branch that skips one of them leaves the value from the previous call, so the order in which
    ''' lines are processed decides what a skipped column shows.
    ''' </summary>
    Public Sub FldKind2noPRT()
        ' cccx copies xxi and is tested against 1, TtlLin and BndLin in every layout block. The
        ' For loop further down reuses it as a field index, so every test on the line position has
        ' to stay above the point where the record is added.
        Dim cccx As Double = xxi
        ' The first printed line of an item holds the serial, the chosen reference numbers and the
        ' first description line. Quantity and prices go on it only when the item has a single
        ' line.
        If cccx = 1 Then
            ' The serial source follows the index option: OptIndex1 uses CSREC, OptIndex0 uses
            ' SRCN, anything else uses ITMREC. A trailing dot is added, so 7 prints as "7.".
            If OptIndex1.Checked = True Then
                ' The "####" pattern prints no digit for zero, so a CSREC of 0 prints as just ".".
                ' It does not cut longer numbers, so 12345 prints as "12345.".
                FLD1 = Format$(Rs4.Fields("CSREC").Value, "####") + "." + ""
            ElseIf OptIndex0.Checked = True Then
                ' SRCN is also written into every gname built below, unformatted and without the
                ' dot, whichever OptIndex option picks the printed serial.
                FLD1 = Format$(Rs4.Fields("SRCN").Value, "####") + "." + ""
            Else
                ' ITMREC also feeds cccSeqNo and the ITMREC = 1 header test further down, so with
                ' this default option the printed serial and the record's sequence number come
                ' from the same field.
                FLD1 = Format$(Rs4.Fields("ITMREC").Value, "####") + "." + ""
            End If
            ' Cleared on every first line so a remark number from the previous item cannot carry
            ' over. Only the RT branches with OptRmk0 below fill it again.
            ExpTableStru.FldRmkNbr = ""
            ' OptNbr21 prints no reference number at all. NBRLINE is still set to "1".
            If OptNbr21.Checked = True Then
                ' Both number columns become empty strings, so the gname built later gets an empty
                ' FLD2 and shows two spaces between SRCN and the description. For example, SRCN 4
                ' and DES1 "NUT" give "4  NUT".
                NBRLINE = "1"
                FLD2 = ""
                FLD3 = ""
            Else
                ' OptNbr1 to OptNbr5 print one number in FLD2 and leave FLD3 blank, always with
                ' NBRLINE "1". The sources are CBCNBR, NBR, OURNBR, FCTYNBR and PINBR, in that
                ' order.
                If OptNbr1.Checked = True Then
                    ' All five single-number options set NBRLINE to "1" in the same way, so
                    ' NBRLINE does not depend on which of them is chosen.
                    NBRLINE = "1"
                    ' The field value is assigned as read, with no Trim$. FLD2 is later copied
                    ' into gname as it stands, so any spacing in the number field reaches both the
                    ' printed column and the record.
                    FLD2 = Rs4.Fields("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        NBRLINE = "1"
                        FLD2 = Rs4.Fields("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            NBRLINE = "1"
                            FLD2 = Rs4.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                NBRLINE = "1"
                                FLD2 = Rs4.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked = True Then
                                    NBRLINE = "1"
                                    ' PINBR never leads a pair. Below it appears only as a second
                                    ' number, with CODENBR, CBCNBR, NBR, OURNBR and FCTYNBR.
                                    FLD2 = Rs4.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    ' OptNbr6 to OptNbr20 print a pair, FLD2 and FLD3. NBRLINE is
                                    ' assigned only when the case type is RT and OptRmk0 is
                                    ' checked, and then it becomes "2". In every other case of
                                    ' these options NBRLINE keeps the value it had before this
                                    ' call.
                                    If OptNbr6.Checked = True Then
                                        ' In this first pair FLD3 holds NBR only until the RT test
                                        ' after the chain. With RT and OptRmk0 that NBR survives
                                        ' only in FldRmkNbr, because FLD3 is then replaced by
                                        ' CCDE.
                                        FLD2 = Rs4.Fields("CODENBR").Value
                                        FLD3 = Rs4.Fields("NBR").Value
                                        ' For RT with OptRmk0, the second number is kept in
                                        ' FldRmkNbr and NBRLINE becomes "2". FLD3 itself is
                                        ' replaced by CCDE after this chain.
                                        If CaseType = "RT" Then
                                            ' Both conditions must hold for NBRLINE or FldRmkNbr
                                            ' to change. For example, CaseType "RT" with OptRmk0
                                            ' unchecked leaves FLD3 as NBR, leaves NBRLINE at its
                                            ' earlier value, and leaves FldRmkNbr at the empty
                                            ' string set before the chain.
                                            If OptRmk0.Checked = True Then
                                                NBRLINE = "2"
                                                ' The number is read from Rs4 a second time rather
                                                ' than copied from FLD3, so the remark number and
                                                ' the column match only because both lines name the
                                                ' same field.
                                                ExpTableStru.FldRmkNbr = Rs4.Fields("NBR").Value
                                            End If
                                        End If
                                    Else
                                        ' Pairs starting with CODENBR: OptNbr6 adds NBR, OptNbr7
                                        ' OURNBR, OptNbr8 FCTYNBR, OptNbr9 PINBR, and OptNbr20
                                        ' CBCNBR.
                                        If OptNbr7.Checked = True Then
                                            ' Every pair branch has the same three parts. FLD2
                                            ' comes from the first field and FLD3 from the second.
                                            ' On RT with OptRmk0, the second field is copied into
                                            ' FldRmkNbr and NBRLINE becomes "2". A new pair option
                                            ' has to repeat all three parts to behave like the
                                            ' others.
                                            FLD2 = Rs4.Fields("CODENBR").Value
                                            FLD3 = Rs4.Fields("OURNBR").Value
                                            If CaseType = "RT" Then
                                                If OptRmk0.Checked = True Then
                                                    NBRLINE = "2"
                                                    ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                If CaseType = "RT" Then
                                                    If OptRmk0.Checked = True Then
                                                        NBRLINE = "2"
                                                        ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                    If CaseType = "RT" Then
                                                        If OptRmk0.Checked = True Then
                                                            NBRLINE = "2"
                                                            ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                        End If
                                                    End If
                                                Else
                                                    ' Pairs starting with CBCNBR: OptNbr10 adds NBR,
                                                    ' OptNbr11 OURNBR, OptNbr12 FCTYNBR, OptNbr13 PINBR.
                                                    If OptNbr10.Checked = True Then
                                                        ' The CBCNBR-led pairs take their second number from
                                                        ' the same four fields that follow CODENBR: NBR,
                                                        ' OURNBR, FCTYNBR and PINBR.
                                                        FLD2 = Rs4.Fields("CBCNBR").Value
                                                        FLD3 = Rs4.Fields("NBR").Value
                                                        If CaseType = "RT" Then
                                                            If OptRmk0.Checked = True Then
                                                                NBRLINE = "2"
                                                                ExpTableStru.FldRmkNbr = Rs4.Fields("NBR").Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked = True Then
                                                            FLD2 = Rs4.Fields("CBCNBR").Value
                                                            FLD3 = Rs4.Fields("OURNBR").Value
                                                            If CaseType = "RT" Then
                                                                If OptRmk0.Checked = True Then
                                                                    NBRLINE = "2"
                                                                    ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked = True Then
                                                                FLD2 = Rs4.Fields("CBCNBR").Value
                                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                If CaseType = "RT" Then
                                                                    If OptRmk0.Checked = True Then
                                                                        NBRLINE = "2"
                                                                        ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                    End If
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked = True Then
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value
                                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                                    If CaseType = "RT" Then
                                                                        If OptRmk0.Checked = True Then
                                                                            NBRLINE = "2"
                                                                            ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    ' Pairs starting with NBR: OptNbr14 adds OURNBR,
                                                                    ' OptNbr15 FCTYNBR, OptNbr16 PINBR.
                                                                    If OptNbr14.Checked = True Then
                                                                        ' Each later group pairs its leader only with fields
                                                                        ' that come after it in the list, so NBR is joined
                                                                        ' only with OURNBR, FCTYNBR and PINBR.
                                                                        FLD2 = Rs4.Fields("NBR").Value
                                                                        FLD3 = Rs4.Fields("OURNBR").Value
                                                                        If CaseType = "RT" Then
                                                                            If OptRmk0.Checked = True Then
                                                                                NBRLINE = "2"
                                                                                ExpTableStru.FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked = True Then
                                                                            FLD2 = Rs4.Fields("NBR").Value
                                                                            FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                            If CaseType = "RT" Then
                                                                                If OptRmk0.Checked = True Then
                                                                                    NBRLINE = "2"
                                                                                    ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked = True Then
                                                                                FLD2 = Rs4.Fields("NBR").Value
                                                                                FLD3 = Rs4.Fields("PINBR").Value
                                                                                If CaseType = "RT" Then
                                                                                    If OptRmk0.Checked = True Then
                                                                                        NBRLINE = "2"
                                                                                        ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                ' Pairs starting with OURNBR: OptNbr17 adds FCTYNBR
                                                                                ' and OptNbr18 PINBR. OptNbr19 pairs FCTYNBR with
                                                                                ' PINBR.
                                                                                If OptNbr17.Checked = True Then
                                                                                    ' With OURNBR leading, only FCTYNBR and PINBR remain
                                                                                    ' as partners.
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value
                                                                                    FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                                    If CaseType = "RT" Then
                                                                                        If OptRmk0.Checked = True Then
                                                                                            NBRLINE = "2"
                                                                                            ExpTableStru.FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value
                                                                                        FLD3 = Rs4.Fields("PINBR").Value
                                                                                        If CaseType = "RT" Then
                                                                                            If OptRmk0.Checked = True Then
                                                                                                NBRLINE = "2"
                                                                                                ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then
                                                                                            ' FCTYNBR with PINBR is the last combination of the
                                                                                            ' ordered fields. It gets the same RT handling as
                                                                                            ' every other pair.
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value
                                                                                            FLD3 = Rs4.Fields("PINBR").Value
                                                                                            If CaseType = "RT" Then
                                                                                                If OptRmk0.Checked = True Then
                                                                                                    NBRLINE = "2"
                                                                                                    ExpTableStru.FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            If OptNbr20.Checked = True Then
                                                                                                ' OptNbr20 is the only pair whose second number is
                                                                                                ' CBCNBR, so on RT with OptRmk0 it is the only
                                                                                                ' option that puts CBCNBR into FldRmkNbr.
                                                                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                                                                FLD3 = Rs4.Fields("CBCNBR").Value
                                                                                                If CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked = True Then
                                                                                                        NBRLINE = "2"
                                                                                                        ExpTableStru.FldRmkNbr = Rs4.Fields("CBCNBR").Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                ' No number option is checked. A single number is
                                                                                                ' printed: SASONBR for the SASOINV form and CODENBR
                                                                                                ' for any other form.
                                                                                                NBRLINE = "1"
                                                                                                ' The form name is compared as exact text. Any
                                                                                                ' PRTFORM other than SASOINV, PRCPRT included, takes
                                                                                                ' CODENBR here.
                                                                                                If ExpTableStru.PRTFORM = "SASOINV" Then
                                                                                                    FLD2 = Rs4.Fields("SASONBR").Value
                                                                                                Else
                                                                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                                                                End If
                                                                                                ' FLD3 is blank on this path only until the RT test
                                                                                                ' after the chain, which can still fill it with
                                                                                                ' CCDE.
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
            ' Runs after the whole number chain and overrides it. With RT and OptRmk0, FLD3 always
            ' shows CCDE whichever pair option is chosen. That is why the pair branches copy their
            ' second number into FldRmkNbr first.
            If CaseType = "RT" Then
                If OptRmk0.Checked = True Then
                    ' This override does not look at which number option was chosen, so it also
                    ' applies to the single-number options, the fallback and OptNbr21. Example:
                    ' OptNbr2 with CaseType RT and OptRmk0 gives FLD2 = NBR, FLD3 = CCDE, NBRLINE
                    ' "1", and FldRmkNbr still empty from the reset above.
                    FLD3 = Rs4.Fields("CCDE").Value
                End If
            End If
            ' The description source follows the same order in every block of this method: OptDes0
            ' uses DESP, OptDes1 DESE, OptDes2 DESC, and otherwise DES. All these branches must
            ' stay in step if a column family is added.
            If OptDes0.Checked = True Then
                ' Only the first description line is read here, and it is taken raw. The gname
                ' builder later reads the same column through Trim$, so leading or trailing spaces
                ' print in FLD4 but not in gname.
                FLD4 = Rs4.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then
                    FLD4 = Rs4.Fields("DESE1").Value
                Else
                    If OptDes2.Checked = True Then
                        FLD4 = Rs4.Fields("DESC1").Value
                    Else
                        ' DES1 is also used when none of OptDes0, OptDes1 or OptDes2 is checked.
                        ' The gname builder falls back to the same family.
                        FLD4 = Rs4.Fields("DES1").Value
                    End If
                End If
            End If
            ' Figures always go on the last printed line of an item. With TtlLin 1 or less, that
            ' is this first line. Otherwise the figure columns are blanked here and filled on a
            ' later line.
            If TtlLin <= 1 Then
                ' The PRCPRT form hides quantity and amount, but it still prints the unit and the
                ' unit price.
                If ExpTableStru.PRTFORM = "PRCPRT" Then
                    ' Only the exact text PRCPRT blanks the quantity; every other form name prints
                    ' it.
                    FLD5 = ""
                Else
                    ' The "#######" pattern has no decimals, so a fractional quantity is rounded,
                    ' for example 12.6 prints as "13".
                    FLD5 = Format$(Rs4.Fields("PSHQTY").Value, "#######")
                End If
                ' The unit and the price source follow the price kind. OptKind1 uses CUNIT with
                ' UPCBC. The other kinds use UNIT, with QUP for OptKind3, UPUDR for Optkind4, and
                ' UPINV by default.
                If OptKind1.Checked = True Then
                    ' The unit and the price source switch together on OptKind1. So CUNIT always
                    ' goes with UPCBC, and UNIT with QUP, UPUDR or UPINV, in every figure block of
                    ' this method.
                    FLD6 = Rs4.Fields("CUNIT").Value
                Else
                    ' UNIT is used whenever OptKind1 is unchecked, including when no kind option
                    ' is checked at all.
                    FLD6 = Rs4.Fields("UNIT").Value
                End If
                ' MDLR fills FLD7 here and FLD9 below, on the same lines that carry a price.
                FLD7 = ExpTableStru.MDLR
                If OptKind1.Checked = True Then
                    ' Decimals follow the OptDci options: OptDci0 none, OptDci1 one, OptDci3
                    ' three, OptDci4 four, and anything else two. For example, 3.14159 with
                    ' OptDci3 prints "3.142". MQUP keeps the same formatted text as FLD8, and the
                    ' amount is built from it.
                    If OptDci0.Checked = True Then
                        ' With OptDci0 the pattern has no zero placeholder, so a price of 0
                        ' becomes empty text in both FLD8 and MQUP. The amount line turns that
                        ' empty MQUP into 0 before multiplying. A price of 15.7 prints as "16".
                        FLD8 = Format$(Rs4.Fields("UPCBC").Value, "##########")
                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then
                            ' The 0 before the point keeps a leading digit, so 0.26 prints as
                            ' "0.3" and not ".3".
                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                ' 1.2 prints as "1.200". MQUP keeps the same trailing zeros, which
                                ' does not change the amount.
                                FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    ' 0.05 prints as "0.0500". Integer digits beyond the
                                    ' placeholders are still printed in full.
                                    FLD8 = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                Else
                                    ' Two decimals are used when none of OptDci0, OptDci1, OptDci3
                                    ' or OptDci4 is checked, so 7 prints as "7.00".
                                    FLD8 = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    ' QUP is read only when OptKind1 is unchecked and OptKind3 is checked. The
                    ' five decimal cases are the same as for UPCBC.
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD8 = Format$(Rs4.Fields("QUP").Value, "##########")
                            ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                    Else
                                        FLD8 = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Optkind4 is tested only after OptKind1 and OptKind3 are both unchecked,
                        ' so if more than one kind were checked, the earlier test would win.
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' UPINV is the price source when none of OptKind1, OptKind3 or
                            ' Optkind4 is checked.
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs4.Fields("UPINV").Value, "##########")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' The amount multiplies MQUP, the already rounded price text, not the raw price
                ' field, so it always equals the printed price times the quantity. Example: UPINV
                ' 2.456 with two decimals gives MQUP "2.46", and 100 pieces give "246.00", not
                ' 245.60. The amount always has two decimals, whatever the OptDci choice.
                If ExpTableStru.PRTFORM = "PRCPRT" Then
                    ' PRCPRT blanks FLD9 and FLD10 only. FLD7 and FLD8 were already set above, so
                    ' on this form the line still shows the unit, MDLR and the unit price.
                    FLD9 = ""
                    FLD10 = ""
                Else
                    FLD9 = ExpTableStru.MDLR
                    ' MQUP is converted with CDbl and multiplied by the raw PSHQTY, not by the
                    ' rounded text in FLD5. Example: MQUP "10.00" with PSHQTY 2.6 prints "3" as
                    ' the quantity but "26.00" as the amount. An empty MQUP, as OptDci0 gives for
                    ' a zero price, counts as 0, so the amount becomes "0.00".
                    FLD10 = Format$(If(ExpTableStru.MQUP = "", 0, CDbl(ExpTableStru.MQUP)) * Rs4.Fields("PSHQTY").Value, "######0.00")
                End If
            Else
                ' On a multi-line item the first line carries no figures. FLD7 and FLD9 become six
                ' spaces here, not empty strings.
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space$(6)
                ' MQUP is not touched on this path, so it keeps the price text formatted by an
                ' earlier call until this item's figure line sets it again.
                FLD8 = ""
                FLD9 = Space$(6)
                FLD10 = ""
            End If
        End If
        ' BndLin decides the layout of the lines after the first. At 0 every line is a description
        ' line. Any other value goes to the brand layout in the Else branch.
        If BndLin = 0 Then
            If cccx > 1 And cccx <= TtlLin - BndLin Then
                ' Serial and number columns are blanked on continuation lines, but NBRLINE and
                ' FldRmkNbr are not, so both keep their earlier values. The gname built for this
                ' call also gets an empty FLD2.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format$(cccx, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format$(cccx, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format$(cccx, "##")
                        Else
                            DESVAR1 = "DES" + Format$(cccx, "##")
                        End If
                    End If
                End If
                ' A null or blank description line assigns nothing on this line. Every FLD column
                ' then stays as the previous call left it.
                If Not (IsDBNull(Rs4.Fields(DESVAR1).Value)) AndAlso Trim$(Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Without brand lines, only the last description line (cccx = TtlLin) carries
                    ' quantity, unit, price and amount. Earlier lines carry the description only.
                    If cccx < TtlLin Then
                        ' The text is taken untrimmed even though the test above trimmed it, so
                        ' leading spaces in the column still print.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        ' These blanks keep the figures off middle lines. FLD7 and FLD9 get six
                        ' spaces, as on the first line of a multi-line item.
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space$(6)
                        FLD8 = ""
                        FLD9 = Space$(6)
                        FLD10 = ""
                    Else
                        ' Same figure rules as on a single-line item: price kind, decimals, PRCPRT
                        ' blanking, and an amount computed from the rounded price.
                        FLD4 = Rs4.Fields(DESVAR1).Value
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD5 = ""
                        Else
                            ' A quantity of 0 prints as empty text, since the pattern has no zero
                            ' placeholder.
                            FLD5 = Format$(Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                ' Example for OptKind1 with OptDci0: UPCBC 99.4 gives "99" in both
                                ' FLD8 and MQUP.
                                FLD8 = Format$(Rs4.Fields("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    ' QUP 3.2 with OptDci0 gives "3", and the amount below then
                                    ' uses 3, not 3.2.
                                    FLD8 = Format$(Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            ' UPUDR 0.14 with OptDci1 gives "0.1", so 100 pieces
                                            ' give an amount of "10.00".
                                            FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' On the last description line PRCPRT again blanks only FLD9 and FLD10,
                        ' leaving FLD7 and FLD8 as set above.
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            ' The price text in MQUP is converted to a number for the
                            ' multiplication. Example: MQUP "3.142" with PSHQTY 10 gives 31.42,
                            ' printed as "31.42".
                            FLD10 = Format$(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                End If
            End If
        Else
            ' With brand lines, every description line after the first is text only, because the
            ' figures move to the last brand line. Unlike the branch without brand lines, FLD7 and
            ' FLD9 are emptied instead of set to six spaces.
            If cccx > 1 And cccx <= TtlLin - BndLin Then
                ' Blanking here matches the branch without brand lines: NBRLINE and FldRmkNbr keep
                ' their values, and FLD2 is empty in the gname for this call.
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format$(cccx, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format$(cccx, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format$(cccx, "##")
                        Else
                            DESVAR1 = "DES" + Format$(cccx, "##")
                        End If
                    End If
                End If
                ' As in the branch without brand lines, a null or blank column leaves every
                ' column, figures included, as the previous call set it. AndAlso stops before
                ' Trim$ when the value is null.
                If Not (IsDBNull(Rs4.Fields(DESVAR1).Value)) AndAlso Trim$(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = Rs4.Fields(DESVAR1).Value
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            ' Brand section: the serial and number columns are blank on these lines.
            If cccx > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' First brand line, directly after the last description line.
                If cccx = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' SAYO, and SOIKON with the PIFBND form, print the trimmed FBND value in
                        ' brackets instead of brand, model and year. For example, " XY " becomes
                        ' "[XY] BRAND". A blank FBND prints an empty description.
                        If CaseType = "SAYO" Or (CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                            ' FBND is trimmed both for the test and for the printed text. Whether
                            ' this bracketed form is used depends only on CaseType and PRTFORM,
                            ' not on BndLin.
                            If Trim$(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" + Trim$(Rs4.Fields("FBND").Value) + "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' With one brand line, BRAND, MODELA, MODELB and YEA are trimmed and
                            ' joined by single spaces. An empty part still leaves its separating
                            ' space.
                            FLD4 = Trim$(Rs4.Fields("BRAND").Value) + " " + Trim$(Rs4.Fields("MODELA").Value) + " " + Trim$(Rs4.Fields("MODELB").Value) + " " + Trim$(Rs4.Fields("YEA").Value)
                        End If
                        ' With one brand line, this line is also the last line of the item, so it
                        ' carries the figures.
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            ' With one brand line the figures never appear on a description line,
                            ' because those lines blank them, so this is the only place they print
                            ' for the item.
                            FLD5 = ""
                        Else
                            FLD5 = Format$(Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = Rs4.Fields("UNIT").Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked = True Then
                            If OptDci0.Checked = True Then
                                ' UPCBC 2.4 with OptDci0 gives "2", so 5 pieces give an amount of
                                ' "10.00" and not 12.00.
                                FLD8 = Format$(Rs4.Fields("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            ' Example: MQUP "12.50" with PSHQTY 3 gives 37.5, printed as "37.50".
                            FLD10 = Format$(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                        End If
                    End If
                    ' With two brand lines, the first shows only BRAND and MODELA, and MODELB and
                    ' YEA follow on the next line. Only FLD4 is set here, so the figure columns on
                    ' this line are not refreshed by this branch.
                    If BndLin = 2 Then
                        ' For SAYO, and for SOIKON with PIFBND, this two-line layout prints the
                        ' same bracketed FBND on both brand lines, because the next block writes
                        ' it again.
                        If CaseType = "SAYO" Or (CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                            If Trim$(Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" + Trim$(Rs4.Fields("FBND").Value) + "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' Example: BRAND " ABC" and MODELA "M1 " give "ABC M1". The figure
                            ' columns keep what the previous call left; after a non-blank
                            ' description line those are the blanks set there.
                            FLD4 = Trim$(Rs4.Fields("BRAND").Value) + " " + Trim$(Rs4.Fields("MODELA").Value)
                        End If
                    End If
                End If
                ' Second brand line, which is the last line when BndLin is 2. For SAYO this line
                ' repeats the same bracketed FBND text as the line before.
                If cccx = TtlLin - BndLin + 2 Then
                    If CaseType = "SAYO" Or (CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                        If Trim$(Rs4.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" + Trim$(Rs4.Fields("FBND").Value) + "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' Example: MODELB "M2" and YEA "Y1" give "M2 Y1". An empty MODELB leaves a
                        ' leading space, as in " Y1".
                        FLD4 = Trim$(Rs4.Fields("MODELB").Value) + " " + Trim$(Rs4.Fields("YEA").Value)
                    End If
                    ' The figures go here because this is the item's last line. The rules are the
                    ' same as on the other figure lines.
                    If ExpTableStru.PRTFORM = "PRCPRT" Then
                        FLD5 = ""
                    Else
                        FLD5 = Format$(Rs4.Fields("PSHQTY").Value, "#######")
                    End If
                    If OptKind1.Checked = True Then
                        FLD6 = Rs4.Fields("CUNIT").Value
                    Else
                        FLD6 = Rs4.Fields("UNIT").Value
                    End If
                    FLD7 = ExpTableStru.MDLR
                    If OptKind1.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD8 = Format$(Rs4.Fields("UPCBC").Value, "##########")
                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "####0.0000")
                                    Else
                                        FLD8 = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPCBC").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs4.Fields("QUP").Value, "##########")
                                ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("QUP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then
                                If OptDci0.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPUDR").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' UPINV is again the price source when none of the three kind
                                ' options is checked, matching the other figure blocks.
                                If OptDci0.Checked = True Then
                                    FLD8 = Format$(Rs4.Fields("UPINV").Value, "##########")
                                    ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                                ExpTableStru.MQUP = Format$(Rs4.Fields("UPINV").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If ExpTableStru.PRTFORM = "PRCPRT" Then
                        FLD9 = ""
                        FLD10 = ""
                    Else
                        FLD9 = ExpTableStru.MDLR
                        ' Example: MQUP "0.5000" with OptDci4 and PSHQTY 7 gives 3.5, printed as
                        ' "3.50". The amount keeps two decimals even when the price shows four.
                        FLD10 = Format$(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "######0.00")
                    End If
                End If
            End If
        End If
        ' From here on, one goods record per call is added to Rs21. cccx is reused as the field
        ' index, so after the loop it no longer holds the line position.
        Rs21.AddNew()
        ' Every column is seeded before the real values so that none is left unset. Only
        ' adVarWChar columns get an empty string; every other type, including other text types,
        ' gets 0.
        For cccx = 0 To Rs21.Fields.Count - 1
            ' The test uses each field's ADO type from the Rs21 schema, so the seed value follows
            ' the table layout, not the values assigned further down.
            If Rs21.Fields(cccx).Type = DataTypeEnum.adVarWChar Then
                Rs21.Fields(cccx).Value = ""
            Else
                ' Numeric fields, and text fields of any type other than adVarWChar, receive 0
                ' here. Fields not named below keep that 0.
                Rs21.Fields(cccx).Value = 0
            End If
        Next
        ' The sequence number is the item record number as trimmed text. The item number is always
        ' "0".
        Rs21.Fields("cccSeqNo").Value = Trim$(Rs4.Fields("ITMREC").Value)
        Rs21.Fields("cccItemNo").Value = "0"
        ' ccccode takes the trimmed NCMNBR, a field that feeds none of the printed FLD columns in
        ' this method.
        Rs21.Fields("ccccode").Value = Trim$(Rs4.Fields("NCMNBR").Value)
        ' The first item of the invoice carries the header block in its goods name: Text8(20),
        ' Text8(21), a blank line, the invoice number in brackets, OTL1, and then SRCN on its own
        ' line. Later items start directly with OTL1 followed by SRCN.
        If Rs4.Fields("ITMREC").Value = 1 Then
            If OptDes0.Checked = True Then
                ' TtlLin is compared exactly with 1 to 5 and BndLin is not used, so the number of
                ' description columns joined into gname is TtlLin even when some printed lines
                ' were brand lines.
                If TtlLin = 1 Then
                    ' Lines are joined with CR LF. TtlLin picks how many description lines are
                    ' added, from 1 to 5. Any other TtlLin leaves gname as seeded above.
                    ' Description text here is always read from the columns, not from FLD4, and
                    ' FLD2 is the only number column included.
                    Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value)
                ElseIf TtlLin = 2 Then
                    ' Worked example: Text8(20) "H1", Text8(21) "H2", OPINO "X9", OTL1 "T", SRCN
                    ' 3, FLD2 "N5", DESP1 "BOLT" and DESP2 "M6" give, line by line: "H1", "H2", an
                    ' empty line, "(INVOICE NO. :X9)", "T", "3 N5 BOLT" and "M6".
                    Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value)
                ElseIf TtlLin = 3 Then
                    ' Each higher TtlLin case adds one more trimmed column after another CR LF;
                    ' the text before it is the same in every case.
                    Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value)
                ElseIf TtlLin = 4 Then
                    Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP4").Value)
                ElseIf TtlLin = 5 Then
                    Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP5").Value)
                End If
            Else
                ' The DESE family uses the same header and layout as DESP; only the column names
                ' change.
                If OptDes1.Checked = True Then
                    If TtlLin = 1 Then
                        Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value)
                    ElseIf TtlLin = 2 Then
                        Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value)
                    ElseIf TtlLin = 3 Then
                        Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value)
                    ElseIf TtlLin = 4 Then
                        Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE4").Value)
                    ElseIf TtlLin = 5 Then
                        Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE5").Value)
                    End If
                Else
                    ' DESC columns follow the identical pattern, picked only when OptDes0 and
                    ' OptDes1 are unchecked.
                    If OptDes2.Checked = True Then
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value)
                        ElseIf TtlLin = 2 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value)
                        ElseIf TtlLin = 3 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value)
                        ElseIf TtlLin = 4 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC4").Value)
                        ElseIf TtlLin = 5 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC5").Value)
                        End If
                    Else
                        ' DES columns are the fallback when none of the three description options
                        ' is checked.
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value)
                        ElseIf TtlLin = 2 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value)
                        ElseIf TtlLin = 3 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value)
                        ElseIf TtlLin = 4 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES4").Value)
                        ElseIf TtlLin = 5 Then
                            Rs21.Fields("gname").Value = (Trim$(Text8(20).Text) & Chr(13) + Chr(10) & Trim$(Text8(21).Text) & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "(INVOICE NO. :" & ExpTableStru.OPINO & ")" + Chr(13) + Chr(10) & Trim$(Rs4.Fields("OTL1").Value) & Chr(13) + Chr(10) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES5").Value)
                        End If
                    End If
                End If
            End If
        Else
            ' Items after the first use the same description layout, without the header block.
            If OptDes0.Checked = True Then
                ' For items other than ITMREC 1, the same five-way choice on TtlLin applies, and
                ' other TtlLin values again leave gname as seeded.
                If TtlLin = 1 Then
                    ' OTL1 and SRCN are joined here with no separator or line break. Example: OTL1
                    ' "T ", SRCN 3, FLD2 "N5" and DESP1 "BOLT" give "T3 N5 BOLT".
                    Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value)
                ElseIf TtlLin = 2 Then
                    ' TtlLin 2 adds DESP2 after a CR LF, just as in the version with the header
                    ' block.
                    Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value)
                ElseIf TtlLin = 3 Then
                    Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value)
                ElseIf TtlLin = 4 Then
                    Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP4").Value)
                ElseIf TtlLin = 5 Then
                    Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESP1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESP5").Value)
                End If
            Else
                ' The DESE variant for later items differs from DESP only in its column names.
                If OptDes1.Checked = True Then
                    If TtlLin = 1 Then
                        Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value)
                    ElseIf TtlLin = 2 Then
                        Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value)
                    ElseIf TtlLin = 3 Then
                        Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value)
                    ElseIf TtlLin = 4 Then
                        Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE4").Value)
                    ElseIf TtlLin = 5 Then
                        Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESE1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESE5").Value)
                    End If
                Else
                    ' The DESC variant is chosen only when OptDes0 and OptDes1 are unchecked and
                    ' OptDes2 is checked.
                    If OptDes2.Checked = True Then
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value)
                        ElseIf TtlLin = 2 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value)
                        ElseIf TtlLin = 3 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value)
                        ElseIf TtlLin = 4 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC4").Value)
                        ElseIf TtlLin = 5 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DESC1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DESC5").Value)
                        End If
                    Else
                        ' The DES variant is the fallback when no description option is checked,
                        ' consistent with FLD4 and DESVAR1.
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value)
                        ElseIf TtlLin = 2 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value)
                        ElseIf TtlLin = 3 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value)
                        ElseIf TtlLin = 4 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES4").Value)
                        ElseIf TtlLin = 5 Then
                            Rs21.Fields("gname").Value = (Trim$(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " ") & FLD2 & " " & Trim$(Rs4.Fields("DES1").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES2").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES3").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES4").Value) & Chr(13) + Chr(10) & Trim$(Rs4.Fields("DES5").Value)
                        End If
                    End If
                End If
            End If
        End If
        ' Fixed declaration values. They are the same for every record and none is read from Rs4
        ' or the form.
        Rs21.Fields("gnameFlg").Value = "N"
        ' gbrand, gmodel and gspec get empty text even when brand lines printed BRAND, MODELA,
        ' MODELB or YEA.
        Rs21.Fields("gbrand").Value = ""
        Rs21.Fields("gmodel").Value = ""
        Rs21.Fields("gspec").Value = ""
        ' Quantity and unit come from FLD5 and FLD6 as last assigned, so for the PRCPRT form gqty
        ' is empty. Price and amount (FLD8, FLD10) are not written to this record.
        Rs21.Fields("gqty").Value = FLD5
        ' qtyUnit takes FLD6 as the latest call left it: CUNIT or UNIT on a figure line, and an
        ' empty string on a line that blanked the figures.
        Rs21.Fields("qtyUnit").Value = FLD6
        Rs21.Fields("invoiceDate").Value = "129"
        ' invoiceNo gets a fixed text; the invoice number OPINO reaches Rs21 only inside the gname
        ' of the item whose ITMREC is 1.
        Rs21.Fields("invoiceNo").Value = "A"
        Rs21.Fields("finalInvoiceDate").Value = ""
        Rs21.Fields("finalInvoiceNo").Value = ""
        Rs21.Fields("ptcriteria").Value = "C"
        Rs21.Fields("ocriteria").Value = "NO"
        Rs21.Fields("orgCriteria").Value = ""
        Rs21.Fields("mxorgCriteria").Value = ""
        Rs21.Fields("mxorgCountry").Value = ""
        Rs21.Fields("mxremark").Value = ""
        Rs21.Fields("producerFlg").Value = "NO2"
        Rs21.Fields("cccManNo").Value = "34556891"
        Rs21.Fields("gtype").Value = "03"
        Rs21.Fields("goodsPrintFlg").Value = "Y"
        Rs21.Fields("printTariffCodeNumberFlg").Value = "Y"
        Rs21.Fields("packageKind").Value = ""
        Rs21.Fields("packageMark").Value = ""
        Rs21.Fields("impCode").Value = ""
        ' Price and amount stay empty in the record, even though FLD8 and FLD10 were computed
        ' above.
        Rs21.Fields("invoicePrice").Value = ""
        Rs21.Fields("invoiceMoney").Value = ""
        Rs21.Fields("condition").Value = ""
        ' The count fields hold the text "0" or an empty string, not numbers.
        Rs21.Fields("qtyCount").Value = "0"
        Rs21.Fields("qtyUnitCount").Value = ""
        Rs21.Fields("invoicePriceCount").Value = "0"
        Rs21.Fields("invoiceMoneyCount").Value = ""
    End Sub
End Class
