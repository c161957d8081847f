' Prints one record of the Rs4 item recordset as table rows through the Printer object, one row
' per call. The option buttons on this form pick the source fields for the index, number,
' description, unit and price columns, so one record can print in several layouts. Position and
' paging state live in CY, LINH, PAGEREST, Rect and PAGTRN, which this method reads and advances
' for the code that drives the rows. The formatted unit price passes to the amount through
' ExpTableStru.MQUP. Text widths are measured with the Graphics object g created from Pic1 at form
' load, so g must exist before the first row prints.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills FLD1 to FLD10 for physical row xxi of the current Rs4 item and prints it as one
    ''' LINH-high table row. An item spans TtlLin rows. Row 1 carries the index, the reference
    ''' numbers and the first description or NCM text. Rows up to TtlLin - BndLin carry further
    ''' description fields, and the last BndLin rows carry brand and model text. Quantity, unit,
    ''' unit price and amount are set only for the item's last row. Calls for one record run xxi =
    ''' 1, 2, ... in order, because FldRmkNbr is set on row 1 and read again after row 2.
    ''' </summary>
    Sub FldKind2()
        ' Row 1 assigns every one of FLD1 to FLD10 on every path through this block, so an item's
        ' first row never shows text left over from the previous item. These variables are not
        ' declared in this method and keep their values between calls, which is why the later-row
        ' blocks explicitly blank the columns they do not fill.
        If xxi = 1 Then
            ' ELLEVAN with MCSTM R001 (compared after trimming and upper-casing) replaces the index
            ' with SRCN in parentheses followed by CSREC2, with no trailing period. Example: SRCN
            ' 3 and CSREC2 "12" print "(3)12".
            If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                FLD1 = "(" & ProSinMdl01.Rs4.Fields!SRCN.Value & ")" & ProSinMdl01.Rs4.Fields!CSREC2.Value
            Else
                ' The index comes from CSREC for OptIndex1, SRCN for OptIndex0 and ITMREC
                ' otherwise, followed by a period. "####" forces no digit, so 12 prints "12." and
                ' zero prints "." alone.
                If OptIndex1.Checked Then
                    FLD1 = Format(ProSinMdl01.Rs4.Fields!CSREC.Value, "####") & "."
                Else
                    If OptIndex0.Checked Then
                        FLD1 = Format(ProSinMdl01.Rs4.Fields!SRCN.Value, "####") & "."
                    Else
                        FLD1 = Format(ProSinMdl01.Rs4.Fields!ITMREC.Value, "####") & "."
                    End If
                End If
            End If
            ' FldRmkNbr is cleared only on row 1 and keeps its value for the item's later rows.
            ' The remark printing after row 2 depends on the value set in this block.
            ExpTableStru.FldRmkNbr = ""
            ' OptNbr21 leaves both number columns empty. OptNbr1 to OptNbr5 fill only the first
            ' column and set NBRLINE to "1".
            If OptNbr21.Checked Then
                ' OptNbr21 is tested before every other number option, so when it is checked none
                ' of OptNbr1 to OptNbr20 is consulted. FLD2 and FLD3 are set to empty strings
                ' rather than left as they are, so row 1 cannot show the numbers of the previous
                ' record.
                NBRLINE = "1" : FLD2 = "" : FLD3 = ""
            Else
                If OptNbr1.Checked Then
                    ' The single-number options copy the field value as stored, with no Format or
                    ' Trim, so any padding in the field prints as it is. NBRLINE records that only
                    ' the first number column holds a value.
                    NBRLINE = "1" : FLD2 = ProSinMdl01.Rs4.Fields!CBCNBR.Value : FLD3 = ""
                Else
                    If OptNbr2.Checked Then
                        NBRLINE = "1" : FLD2 = ProSinMdl01.Rs4.Fields!NBR.Value : FLD3 = ""
                    Else
                        If OptNbr3.Checked Then
                            NBRLINE = "1" : FLD2 = ProSinMdl01.Rs4.Fields!OURNBR.Value : FLD3 = ""
                        Else
                            If OptNbr4.Checked Then
                                NBRLINE = "1" : FLD2 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value : FLD3 = ""
                            Else
                                If OptNbr5.Checked Then
                                    NBRLINE = "1" : FLD2 = ProSinMdl01.Rs4.Fields!PINBR.Value : FLD3 = ""
                                Else
                                    ' OptNbr6 to OptNbr20 fill both number columns with a pair of
                                    ' numbers. Only for RT with OptRmk0 is NBRLINE set to "2" and
                                    ' the second number of the pair copied into FldRmkNbr for the
                                    ' remark row.
                                    If OptNbr6.Checked Then
                                        ' OptNbr6 to OptNbr20 map to these pairs, first column
                                        ' then second: 6 CODENBR/NBR, 7 CODENBR/OURNBR, 8
                                        ' CODENBR/FCTYNBR, 9 CODENBR/PINBR, 10 CBCNBR/NBR, 11
                                        ' CBCNBR/OURNBR, 12 CBCNBR/FCTYNBR, 13 CBCNBR/PINBR, 14
                                        ' NBR/OURNBR, 15 NBR/FCTYNBR, 16 NBR/PINBR, 17
                                        ' OURNBR/FCTYNBR, 18 OURNBR/PINBR, 19 FCTYNBR/PINBR, 20
                                        ' CODENBR/CBCNBR.
                                        FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
                                        FLD3 = ProSinMdl01.Rs4.Fields!NBR.Value
                                        ' Outside RT with OptRmk0, the paired branches assign
                                        ' neither NBRLINE nor FldRmkNbr. NBRLINE therefore keeps
                                        ' whatever value it already held, and FldRmkNbr stays
                                        ' empty as cleared above, so no remark row is printed.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            If OptRmk0.Checked Then
                                                ' FldRmkNbr always receives the same field as FLD3
                                                ' in the line above. The remark row therefore shows
                                                ' the number that CCDE is about to push out of the
                                                ' second column.
                                                NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!NBR.Value
                                            End If
                                        End If
                                    Else
                                        If OptNbr7.Checked Then
                                            FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
                                            FLD3 = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                            If ProSinMdl01.CaseType = "RT" Then
                                                If OptRmk0.Checked Then
                                                    NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked Then
                                                FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
                                                FLD3 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                If ProSinMdl01.CaseType = "RT" Then
                                                    If OptRmk0.Checked Then
                                                        NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked Then
                                                    FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
                                                    FLD3 = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                    If ProSinMdl01.CaseType = "RT" Then
                                                        If OptRmk0.Checked Then
                                                            NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                        End If
                                                    End If
                                                Else
                                                    ' From here to OptNbr13 the first column is CBCNBR.
                                                    ' Only the second number changes between these four
                                                    ' options.
                                                    If OptNbr10.Checked Then
                                                        FLD2 = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                        FLD3 = ProSinMdl01.Rs4.Fields!NBR.Value
                                                        If ProSinMdl01.CaseType = "RT" Then
                                                            If OptRmk0.Checked Then
                                                                NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!NBR.Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked Then
                                                            FLD2 = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                            FLD3 = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                If OptRmk0.Checked Then
                                                                    NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked Then
                                                                FLD2 = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                                FLD3 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                    If OptRmk0.Checked Then
                                                                        NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                    End If
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked Then
                                                                    FLD2 = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                                    FLD3 = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                    If ProSinMdl01.CaseType = "RT" Then
                                                                        If OptRmk0.Checked Then
                                                                            NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    ' OptNbr14 to OptNbr16 start the pair with NBR, and
                                                                    ' OptNbr17 and OptNbr18 start it with OURNBR. Each
                                                                    ' branch still copies its second field into
                                                                    ' FldRmkNbr for RT with OptRmk0.
                                                                    If OptNbr14.Checked Then
                                                                        FLD2 = ProSinMdl01.Rs4.Fields!NBR.Value
                                                                        FLD3 = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                                        If ProSinMdl01.CaseType = "RT" Then
                                                                            If OptRmk0.Checked Then
                                                                                NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked Then
                                                                            FLD2 = ProSinMdl01.Rs4.Fields!NBR.Value
                                                                            FLD3 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                                If OptRmk0.Checked Then
                                                                                    NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked Then
                                                                                FLD2 = ProSinMdl01.Rs4.Fields!NBR.Value
                                                                                FLD3 = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                                    If OptRmk0.Checked Then
                                                                                        NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                If OptNbr17.Checked Then
                                                                                    FLD2 = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                                                    FLD3 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                                    If ProSinMdl01.CaseType = "RT" Then
                                                                                        If OptRmk0.Checked Then
                                                                                            NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked Then
                                                                                        FLD2 = ProSinMdl01.Rs4.Fields!OURNBR.Value
                                                                                        FLD3 = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                        If ProSinMdl01.CaseType = "RT" Then
                                                                                            If OptRmk0.Checked Then
                                                                                                NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked Then
                                                                                            FLD2 = ProSinMdl01.Rs4.Fields!FCTYNBR.Value
                                                                                            FLD3 = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                            If ProSinMdl01.CaseType = "RT" Then
                                                                                                If OptRmk0.Checked Then
                                                                                                    NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!PINBR.Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            ' OptNbr20 is the last option tested. If none of
                                                                                            ' OptNbr1 to OptNbr21 is checked, the default branch
                                                                                            ' below runs and only the first number column gets a
                                                                                            ' value.
                                                                                            If OptNbr20.Checked Then
                                                                                                FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
                                                                                                FLD3 = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                                                                If ProSinMdl01.CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked Then
                                                                                                        NBRLINE = "2" : ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields!CBCNBR.Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                ' When no number option is checked, the first column
                                                                                                ' shows CODENBR, or SASONBR on the SASOINV form.
                                                                                                NBRLINE = "1"
                                                                                                If ExpTableStru.PRTFORM = "SASOINV" Then
                                                                                                    FLD2 = ProSinMdl01.Rs4.Fields!SASONBR.Value
                                                                                                Else
                                                                                                    FLD2 = ProSinMdl01.Rs4.Fields!CODENBR.Value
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
            ' For RT with OptRmk0 the second number column shows CCDE, replacing whatever the
            ' number option put in FLD3. A paired second number then survives only in FldRmkNbr
            ' and is printed on a separate remark row. The single-number options leave FldRmkNbr
            ' empty, so they get no remark row.
            If ProSinMdl01.CaseType = "RT" Then
                If OptRmk0.Checked Then
                    ' Example: RT, OptRmk0 and OptNbr10 give FLD2 = CBCNBR, FLD3 = CCDE and
                    ' FldRmkNbr = NBR, which then prints on the remark row. With OptNbr1 or
                    ' OptNbr21 the second column still shows CCDE, but FldRmkNbr stays empty and
                    ' no remark row follows.
                    FLD3 = ProSinMdl01.Rs4.Fields!CCDE.Value
                End If
            End If
            ' With NcmLin = 1, row 1 shows NCMNBR instead of a description. For RT it follows "TAX
            ' NO: ", otherwise it is in parentheses. The description series then moves down one
            ' row, as the xxi - 1 lookups below show.
            If NcmLin = 1 Then
                If ProSinMdl01.CaseType = "RT" Then
                    ' The RT branch keeps NCMNBR as stored, while the other branch trims it before
                    ' adding the parentheses. A padded value therefore keeps its spaces after "TAX
                    ' NO: " but shows none inside the parentheses.
                    FLD4 = "TAX NO: " & ProSinMdl01.Rs4.Fields!NCMNBR.Value
                Else
                    FLD4 = "(" & Trim(ProSinMdl01.Rs4.Fields!NCMNBR.Value) & ")"
                End If
            Else
                ' OptDes0, OptDes1 and OptDes2 pick the DESP, DESE (SDES on SASOINV) or DESC
                ' series, and anything else picks DES. Row 1 reads field 1 of the chosen series.
                If OptDes0.Checked Then
                    FLD4 = ProSinMdl01.Rs4.Fields!DESP1.Value
                Else
                    If OptDes1.Checked Then
                        ' SASOINV swaps only the DESE series for SDES. OptDes0 and OptDes2 read
                        ' the same fields on every form. The rows from 2 onward repeat this
                        ' substitution, so all rows of one item come from the same series.
                        If ExpTableStru.PRTFORM = "SASOINV" Then
                            FLD4 = ProSinMdl01.Rs4.Fields!SDES1.Value
                        Else
                            FLD4 = ProSinMdl01.Rs4.Fields!DESE1.Value
                        End If
                    Else
                        If OptDes2.Checked Then
                            FLD4 = ProSinMdl01.Rs4.Fields!DESC1.Value
                        Else
                            FLD4 = ProSinMdl01.Rs4.Fields!DES1.Value
                        End If
                    End If
                End If
            End If
            ' A one-row item (TtlLin 0 or 1) carries quantity and price on row 1. Longer items
            ' blank those columns here, with FLD7 and FLD9 as six spaces, and fill them on their
            ' last row.
            If TtlLin <= 1 Then
                If ExpTableStru.PRTFORM = "PRCPRT" Then
                    FLD5 = ""
                Else
                    ' The quantity is copied without Format, unlike the unit price, so it prints
                    ' with the digits the field holds. It is right-aligned by measured width when
                    ' printed, so a longer number simply starts further left.
                    FLD5 = ProSinMdl01.Rs4.Fields!PSHQTY.Value
                End If
                ' OptKind1 pairs UPCBC with CUNIT. OptKind3 takes QUP, Optkind4 takes UPUDR, and
                ' anything else takes UPINV, all with UNIT. The same selection is repeated in
                ' every block that fills the price columns, so a change here has to be made in all
                ' four places.
                If OptKind1.Checked Then
                    FLD6 = ProSinMdl01.Rs4.Fields!CUNIT.Value
                Else
                    FLD6 = ProSinMdl01.Rs4.Fields!UNIT.Value
                End If
                ' FLD7 and FLD9 both carry MDLR, printed before the unit price and before the
                ' amount. These are the only two columns whose printing depends on PAGTRN in MTIT
                ' "2" mode.
                FLD7 = ExpTableStru.MDLR
                If OptKind1.Checked Then
                    ' The OptDci0 pattern has no 0 placeholder, so a zero price formats as an
                    ' empty string. MQUP is then "" too, and the IIf in the amount line turns it
                    ' into 0, so the amount prints as "0.00". Example: 12.6 prints as "13".
                    If OptDci0.Checked Then
                        ' OptDci0, OptDci1, OptDci3 and OptDci4 give 0, 1, 3 or 4 decimals, and
                        ' any other setting falls back to two. FLD8 and MQUP receive the same
                        ' string, so the printed price and the basis of the amount match.
                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########")
                    Else
                        If OptDci1.Checked Then
                            ' The 0 before the point forces a leading digit. Example: 12.34 gives
                            ' "12.3" and 0.04 gives "0.0".
                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0")
                        Else
                            If OptDci3.Checked Then
                                ' Example: 1.23456 gives "1.235" in both FLD8 and MQUP.
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000")
                            Else
                                If OptDci4.Checked Then
                                    ' Example: 0.123456 gives "0.1235", keeping the leading zero.
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000")
                                Else
                                    ' The two-decimal pattern is the fallback, so it is also used
                                    ' when no OptDci button is checked.
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    ' OptKind3 is tested only after OptKind1 fails, so OptKind1 takes precedence
                    ' if both are checked. The unit column still shows UNIT for OptKind3 and
                    ' Optkind4, because only OptKind1 switches it to CUNIT.
                    If OptKind3.Checked Then
                        If OptDci0.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########")
                        Else
                            If OptDci1.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0")
                            Else
                                If OptDci3.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000")
                                Else
                                    If OptDci4.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If Optkind4.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########")
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0")
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' UPINV is used whenever none of OptKind1, OptKind3 and Optkind4 is
                            ' checked. The decimal choice then follows the same OptDci rules as
                            ' the other price sources.
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########")
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0")
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' PRCPRT is a price-only layout. Quantity, the second currency column and the
                ' amount are blanked, while the unit price and the currency before it still print.
                If ExpTableStru.PRTFORM = "PRCPRT" Then
                    FLD9 = "" : FLD10 = ""
                Else
                    FLD9 = ExpTableStru.MDLR
                    ' MQUP holds the unit price already rounded and formatted at the chosen
                    ' precision, so the amount comes from the printed price, not the raw field.
                    ' Example: UPINV 1.236 at the default two decimals gives "1.24", and with
                    ' PSHQTY 100 the amount is 124.00 rather than 123.60. The string is converted
                    ' back to a number implicitly, and the amount is grouped: 1234.5 prints as
                    ' "1,234.50".
                    FLD10 = Format(IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields!PSHQTY.Value, "#,###,##0.00")
                End If
            Else
                ' FLD1 to FLD4 keep the index, numbers and description set above. The first row of
                ' a multi-row item therefore shows those, and the quantity and price columns wait
                ' for the item's last row.
                FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
            End If
        End If
        ' Without brand rows every row after the first is a description row. The last of them (xxi
        ' = TtlLin) also carries quantity, unit, price and amount.
        If BndLin = 0 Then
            ' In this branch BndLin is 0, so the bound TtlLin - BndLin is TtlLin itself. Row 1 is
            ' excluded because the block above already filled it. A call with xxi above TtlLin
            ' assigns nothing in this branch.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                ' Clearing the index and number columns here means they appear only on row 1 of
                ' the item.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                If NcmLin = 1 Then
                    If OptDes0.Checked Then
                        ' The description field name is the series prefix plus a row number. When
                        ' row 1 holds the NCM number the number is xxi - 1, so with OptDes0 row 3
                        ' reads DESP2. Without NCM, row 3 reads DESP3. "##" adds no leading zero,
                        ' so the name is DESP1, not DESP01.
                        DESVAR1 = "DESP" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked Then
                                DESVAR1 = "DESC" & Format(xxi - 1, "##")
                            Else
                                ' xxi is at least 2 inside this block, so xxi - 1 is at least 1
                                ' and the field name always ends in a number. Format(0, "##")
                                ' would give an empty suffix, which this range rules out.
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked Then
                        ' Without an NCM row, row 2 reads field 2 of the series, because row 1
                        ' already printed field 1. Example: OptDes2 with xxi 4 reads DESC4.
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes2.Checked Then
                                DESVAR1 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##")
                            End If
                        End If
                    End If
                End If
                ' IsDBNull is tested first and AndAlso stops there, so Trim is never given DBNull.
                If IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Only the item's last row gets the price columns; earlier description rows
                    ' blank them.
                    If xxi < TtlLin Then
                        ' Middle description rows blank FLD5 to FLD10, with FLD7 and FLD9 as six
                        ' spaces, the same values row 1 of a multi-row item uses.
                        FLD4 = ProSinMdl01.Rs4.Fields(DESVAR1).Value
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    Else
                        FLD4 = ProSinMdl01.Rs4.Fields(DESVAR1).Value
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD5 = ""
                        Else
                            ' On the last description row, quantity and price are filled exactly
                            ' as for a one-row item, so the price sits on the line where the
                            ' description ends. Example: TtlLin 3 and BndLin 0 put the price on
                            ' row 3, provided row 3's description field is not blank.
                            FLD5 = ProSinMdl01.Rs4.Fields!PSHQTY.Value
                        End If
                        If OptKind1.Checked Then
                            FLD6 = ProSinMdl01.Rs4.Fields!CUNIT.Value
                        Else
                            FLD6 = ProSinMdl01.Rs4.Fields!UNIT.Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########")
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0")
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########")
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########")
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########")
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD9 = "" : FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            ' MQUP was set a few statements earlier in this same call, so the
                            ' amount uses the price just formatted for this row.
                            FLD10 = Format(IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields!PSHQTY.Value, "#,###,##0.00")
                        End If
                    End If
                End If
            End If
        Else
            ' With brand rows present, description rows run from 2 to TtlLin - BndLin and never
            ' carry the price columns. The last BndLin rows are handled below.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                ' The brand-row layout also clears the index and number columns on every
                ' description row after the first.
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                If NcmLin = 1 Then
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(xxi - 1, "##")
                    Else
                        If OptDes1.Checked Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked Then
                                DESVAR1 = "DESC" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        If OptDes1.Checked Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                DESVAR1 = "SDES" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESE" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes2.Checked Then
                                DESVAR1 = "DESC" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##")
                            End If
                        End If
                    End If
                End If
                If IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = ProSinMdl01.Rs4.Fields(DESVAR1).Value
                    ' In this branch FLD7 and FLD9 become empty strings, not the six spaces used
                    ' by the rows without brand lines. In MTIT "2" mode rows printed while PAGTRN
                    ' is not "Y" show six spaces in those columns either way.
                    FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                End If
            End If
            ' When TtlLin - BndLin is below 1, row 1 also enters this block, and the index and
            ' number columns set earlier in the same call are cleared. Example: TtlLin 1 and
            ' BndLin 1 print row 1 with brand text and prices but no index or numbers.
            If xxi > TtlLin - BndLin Then
                FLD1 = "" : FLD2 = "" : FLD3 = ""
                ' First brand row. With BndLin = 1 it is also the item's last row, so it holds
                ' brand, both models and YEA on one line plus the price columns. Example: TtlLin 4
                ' and BndLin 1 make row 4 this row.
                If xxi = TtlLin - BndLin + 1 Then
                    ' FLD4 is assigned in this block only when BndLin is 1 or 2. For any other
                    ' BndLin the brand rows set just FLD1 to FLD3 here.
                    If BndLin = 1 Then
                        ' SAYO, and SOIKON on the PIFBND form, print FBND as "[FBND] BRAND"
                        ' instead of brand and model text. The text is left empty when FBND is
                        ' blank.
                        If ProSinMdl01.CaseType = "SAYO" Or (ProSinMdl01.CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                            ' Example: FBND " XY " prints as "[XY] BRAND". BRAND, MODELA, MODELB
                            ' and YEA are not shown for these case types.
                            If Trim(ProSinMdl01.Rs4.Fields!FBND.Value) <> "" Then
                                FLD4 = "[" & Trim(ProSinMdl01.Rs4.Fields!FBND.Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' Each part is trimmed and joined with single spaces, so a blank part
                            ' leaves two spaces in a row. Example: BRAND "AB", MODELA blank,
                            ' MODELB "X1" and YEA "2010" give "AB  X1 2010".
                            FLD4 = Trim(ProSinMdl01.Rs4.Fields!BRAND.Value) & " " & Trim(ProSinMdl01.Rs4.Fields!MODELA.Value) & " " &
                                Trim(ProSinMdl01.Rs4.Fields!MODELB.Value) & " " & Trim(ProSinMdl01.Rs4.Fields!YEA.Value)
                        End If
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = ProSinMdl01.Rs4.Fields!PSHQTY.Value
                        End If
                        ' The unit column follows the same OptKind1 rule as on the other rows, so
                        ' an item shows CUNIT or UNIT consistently wherever its last row falls.
                        If OptKind1.Checked Then
                            FLD6 = ProSinMdl01.Rs4.Fields!CUNIT.Value
                        Else
                            FLD6 = ProSinMdl01.Rs4.Fields!UNIT.Value
                        End If
                        FLD7 = ExpTableStru.MDLR
                        ' The price is formatted again here, as in the one-row block, and written
                        ' to MQUP, so the amount computed just below uses this row's rounded
                        ' price.
                        If OptKind1.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########")
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0")
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########")
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########")
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########")
                                    Else
                                        If OptDci1.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD9 = "" : FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields!PSHQTY.Value, "#,###,##0.00")
                        End If
                    End If
                    ' With BndLin = 2 the first brand row holds only BRAND and MODELA, and the
                    ' price columns are not set here. They go on the following row.
                    If BndLin = 2 Then
                        ' With BndLin 2 and these case types, the bracketed FBND text goes on the
                        ' first brand row and the second brand row gets no description text.
                        If ProSinMdl01.CaseType = "SAYO" Or (ProSinMdl01.CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                            If Trim(ProSinMdl01.Rs4.Fields!FBND.Value) <> "" Then
                                FLD4 = "[" & Trim(ProSinMdl01.Rs4.Fields!FBND.Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' Example: BRAND "AB" and MODELA "M1" give "AB M1". MODELB and YEA
                            ' follow on the next row together with the prices.
                            FLD4 = Trim(ProSinMdl01.Rs4.Fields!BRAND.Value) & " " & Trim(ProSinMdl01.Rs4.Fields!MODELA.Value)
                        End If
                    End If
                End If
                ' Second brand row, reached only when BndLin is 2. It is the item's last row and
                ' carries MODELB, YEA and the price columns. Example: TtlLin 5 and BndLin 2 give
                ' row 1 header, rows 2 and 3 descriptions, row 4 brand and MODELA, and row 5
                ' MODELB, YEA and prices.
                If xxi = TtlLin - BndLin + 2 Then
                    ' For these case types FLD4 ends up empty whichever way the FBND test goes.
                    ' The second brand row therefore shows only the quantity, unit and price
                    ' columns under the bracketed FBND line.
                    If ProSinMdl01.CaseType = "SAYO" Or (ProSinMdl01.CaseType = "SOIKON" And ExpTableStru.PRTFORM = "PIFBND") Then
                        If Trim(ProSinMdl01.Rs4.Fields!FBND.Value) <> "" Then
                            FLD4 = ""
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' Example: MODELB "X1" and YEA "2010" give "X1 2010".
                        FLD4 = Trim(ProSinMdl01.Rs4.Fields!MODELB.Value) & " " & Trim(ProSinMdl01.Rs4.Fields!YEA.Value)
                    End If
                    If ExpTableStru.PRTFORM = "PRCPRT" Then
                        FLD5 = ""
                    Else
                        FLD5 = ProSinMdl01.Rs4.Fields!PSHQTY.Value
                    End If
                    If OptKind1.Checked Then
                        FLD6 = ProSinMdl01.Rs4.Fields!CUNIT.Value
                    Else
                        FLD6 = ProSinMdl01.Rs4.Fields!UNIT.Value
                    End If
                    FLD7 = ExpTableStru.MDLR
                    If OptKind1.Checked Then
                        If OptDci0.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "##########")
                        Else
                            If OptDci1.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#######0.0")
                            Else
                                If OptDci3.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "#####0.000")
                                Else
                                    If OptDci4.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPCBC.Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked Then
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "##########")
                            Else
                                If OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#######0.0")
                                Else
                                    If OptDci3.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!QUP.Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "##########")
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPUDR.Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "##########")
                                Else
                                    If OptDci1.Checked Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00") : ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields!UPINV.Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If ExpTableStru.PRTFORM = "PRCPRT" Then
                        FLD9 = "" : FLD10 = ""
                    Else
                        FLD9 = ExpTableStru.MDLR
                        ' Each place that sets the amount uses the same rule, MQUP times PSHQTY
                        ' with "" read as 0. The printed amount therefore always matches the
                        ' printed price at its chosen precision.
                        FLD10 = Format(IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields!PSHQTY.Value, "#,###,##0.00")
                    End If
                End If
            End If
        End If
        ' This X is only a starting point. The text code below sets CurrentX again before each
        ' column.
        Printer.CurrentX = FldPnt1
        ' CurrentY is taken from the LINH of the previous call, before LINH is reset below. In
        ' MTIT "1" mode the first row of each item is therefore placed one previous LINH below CY.
        ' Example: CY 5000 and LINH 300 put the row at 5300.
        Printer.CurrentY = CY + LINH
        If MTIT = "1" And xxi = 1 Then
            ' Outside this case CY is left as it is and the row is drawn from CY itself. The
            ' CurrentY just set is overwritten with CY + 10 before any text prints.
            CY = Printer.CurrentY
        End If
        ' Every row is 300 units high. CY and PAGEREST move by this amount per row, and by once
        ' more for a one-row item's remark row.
        LINH = 300
        ' FontSize is set again before almost every column's Print below, so all columns of the
        ' row use FONTSZ, and bold stays off.
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        ' Outer borders FldPnt1 and FldPnt8 use width 4, and the inner separators below use width
        ' 2. Each segment spans only this row, CY to CY + LINH, so the table's vertical lines are
        ' built up row by row.
        Printer.DrawWidth = 4
        ' With TOPRINT other than "Y" nothing is drawn or printed, but CY, PAGEREST and Rect still
        ' advance exactly as when printing. A non-printing pass therefore uses the same space as a
        ' printing one.
        If TOPRINT = "Y" Then
            ' FldPnt1 and FldPnt8 are also the left and right ends of the horizontal rules drawn
            ' under rows.
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        End If
        Printer.DrawWidth = 2
        If TOPRINT = "Y" Then
            ' FldPnt2 to FldPnt7 are the six inner separators. Text positions come from FldChr1 to
            ' FldChr10, which are kept apart from these line positions.
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
        End If
        ' Right-aligns the index by subtracting its measured width from the column's right edge,
        ' FldChr1 + FldLen1. The factor 15 is twips per pixel at 96 DPI. Example: a right edge of
        ' 1200 and a 40-pixel string start the text at 600.
        Printer.CurrentX = (FldChr1 + FldLen1) - (g.MeasureString(FLD1, XFont).Width * 15)
        ' Every column's text starts 10 units below the row top, CY. The width measurement above
        ' runs even when TOPRINT is not "Y"; only the printing is skipped.
        Printer.CurrentY = CY + 10
        If TOPRINT = "Y" Then
            Printer.Print(FLD1)
            ' FLD2, FLD3, FLD4, FLD6, FLD7 and FLD9 are left-aligned at their FldChr position.
            ' FLD1, FLD5, FLD8 and FLD10 are right-aligned by measured width.
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = FldChr3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            ' The quantity is right-aligned the same way but ends 30 units short of its column
            ' edge.
            Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15) - 30
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)
            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)
            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' In MTIT "2" mode the currency in FLD7 and FLD9 prints only while PAGTRN is "Y", and
            ' other rows get six blanks. PAGTRN is cleared after FLD9, so the currency appears
            ' once per time PAGTRN is set. In other modes it prints on every row and PAGTRN is
            ' still cleared.
            If MTIT = "2" Then
                If PAGTRN = "Y" Then
                    Printer.Print(FLD7)
                Else
                    Printer.Print(Space(6))
                End If
            Else
                Printer.Print(FLD7)
            End If
            ' The price's right edge is FldChr8 + FldLen7, and the amount's is FldChr10 + FldLen8.
            ' The length names do not follow the column numbers, so a width change must be made to
            ' the FldLen named in these lines.
            Printer.CurrentX = (FldChr8 + FldLen7) - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            If MTIT = "2" Then
                If PAGTRN = "Y" Then
                    Printer.Print(FLD9)
                    PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If
            Else
                Printer.Print(FLD9)
                PAGTRN = "N"
            End If
            ' The amount, already grouped with thousands separators, is right-aligned so that the
            ' decimal points of successive rows line up at the column edge.
            Printer.CurrentX = (FldChr10 + FldLen8) - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            ' In MTIT "2" mode the rule under the item's last row is drawn here. When a remark row
            ' follows, that row draws the closing rule instead.
            If MTIT = "2" Then
                If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked And Trim(ExpTableStru.FldRmkNbr) <> "" Then
                Else
                    ' Under MTIT "2" the rule is drawn only under the item's last row, so rows of
                    ' one item are not separated. It runs from FldPnt1 to FldPnt8 at the row's
                    ' bottom, CY + LINH.
                    If xxi = TtlLin Then
                        Printer.DrawWidth = 2
                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, -1, False, False)
                    End If
                End If
            End If
        End If
        ' Rect counts table rows, only in MTIT "1" mode.
        If MTIT = "1" Then
            Rect = Rect + 1
        End If
        ' PAGEREST falls by one row height even when TOPRINT is not "Y".
        PAGEREST = PAGEREST - LINH
        ' CY moves only after drawing and printing, because every line and text position above is
        ' computed from the row's top.
        CY = CY + LINH
        ' Remark row for RT with OptRmk0, used only when a paired-number option left a value in
        ' FldRmkNbr. A one-row item gets a full extra row here with column rules, the remark
        ' number in the second column and a closing rule. That row costs another LINH of CY and
        ' PAGEREST.
        If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked And Trim(ExpTableStru.FldRmkNbr) <> "" Then
            ' Only an item of exactly one row gets the full extra remark row. An item with TtlLin
            ' 0 skips this branch, and its xxi never reaches 2.
            If TtlLin = 1 And xxi = 1 Then
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
                End If
                Printer.DrawWidth = 2
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
                End If
                ' The X position is computed from FLD1 as on the main row, although an empty
                ' string is printed there.
                Printer.CurrentX = (FldChr1 + FldLen1) - (g.MeasureString(FLD1, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("")
                    Printer.CurrentX = FldChr2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    ' Only the second column gets text on this extra row. The other Print calls
                    ' position the cursor and print empty strings.
                    Printer.Print(ExpTableStru.FldRmkNbr)
                    Printer.CurrentX = FldChr3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = FldChr4
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15) - 30
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = FldChr6
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = FldChr7
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = (FldChr8 + FldLen7) - (g.MeasureString(FLD8, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = FldChr9
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.CurrentX = (FldChr10 + FldLen8) - (g.MeasureString(FLD10, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("")
                    Printer.DrawWidth = 2
                    ' This closing rule is drawn in every MTIT mode whenever TOPRINT is "Y", not
                    ' only in MTIT "2".
                    Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, -1, False, False)
                End If
                If MTIT = "1" Then
                    ' The remark row is counted in Rect and PAGEREST like a normal row, so a
                    ' one-row RT item with a remark uses two rows of page space.
                    Rect = Rect + 1
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                ' For items of two or more rows, the remark number is printed once, after row 2,
                ' in the second column at the current CY, with a rule under it.
                If xxi = 2 Then
                    If TOPRINT = "Y" Then
                        Printer.CurrentX = FldChr2
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(ExpTableStru.FldRmkNbr)
                        Printer.DrawWidth = 2
                        ' This rule is drawn before row 3 itself prints. Row 3 then draws its
                        ' vertical separators over the same band without adding another horizontal
                        ' line.
                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, -1, False, False)
                    End If
                End If
            End If
        End If
    End Sub
End Class
