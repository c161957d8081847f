' Builds and prints one row of a ruled table with the Printer object. The current record of
' ProSinMdl01.Rs4 is turned into ten column strings, FLD1 to FLD10, according to the option
' buttons on the form, and then the row's grid lines and texts are drawn. The row's place within a
' multi-row item comes from xxi: TtlLin is the item's total rows, BndLin is the number of trailing
' rows reserved for brand text, and NcmLin switches the first row's description to an NCM number.
' Form-level state carries over between calls: CY, LINH and PAGEREST track vertical position, and
' PAGTRN and Rect are one-time flags. Rows with xxi above 1 read ExpTableStru.FldRmkNbr, which
' only the xxi = 1 pass sets, so an item's first row must be built before its later rows.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed row, in two phases. First it fills the column strings: the xxi = 1
    ''' block sets the index, numbers, leading description or NCM, and, for one-row items, the
    ''' figures; the BndLin blocks then fill description rows and brand rows. Any FLD not assigned
    ''' on a pass keeps its value from the previous call. Second, it draws the row at CY and
    ''' advances CY and PAGEREST. Example: with TtlLin = 4 and BndLin = 0, rows 2 to 4 print
    ''' description lines, and row 4 also carries quantity, unit price and total.
    ''' </summary>
    Sub FldKind2Ncm()
        ' The number branch below and the remark tests use the options as the user set them.

        Printer.FontBold = False

        ' Only the first row of an item gets the index, the reference numbers and the leading
        ' description; the blocks further down clear FLD1 and FLD3 for the rows they handle.
        If xxi = 1 Then  'Sólo prepara el primer registro para imprimir
            ' The index column comes from CSREC when OptIndex1 is checked, from SRCN when
            ' OptIndex0 is checked, and from ITMREC otherwise.
            If OptIndex1.Checked = True Then
                ' The "####" pattern prints whole digits without leading zeros, so a numeric 7
                ' becomes "7."; a numeric zero formats as an empty string, which leaves only the
                ' period.
                FLD1 = Format(ProSinMdl01.Rs4.Fields("CSREC").Value, "####") & "."
            Else
                If OptIndex0.Checked = True Then
                    FLD1 = Format(ProSinMdl01.Rs4.Fields("SRCN").Value, "####") & "."
                Else
                    FLD1 = Format(ProSinMdl01.Rs4.Fields("ITMREC").Value, "####") & "."
                End If
            End If

            ' Cleared on each first row so that a remark number left by the previous item does not
            ' carry into this item's continuation rows; only the paired-number branches below
            ' refill it.
            ExpTableStru.FldRmkNbr = "" 'Sólo para RTNGRAL

            ' The OptNbr options pick which record numbers fill FLD2 and FLD3, and the first
            ' checked option in this chain decides. OptNbr21 leaves both columns empty, OptNbr1 to
            ' OptNbr5 put a single number in FLD2, and OptNbr6 to OptNbr20 put a pair in FLD2 and
            ' FLD3.
            If OptNbr21.Checked = True Then
                ' NBRLINE is set to "1" for the no-number and single-number choices. The paired
                ' choices set it only in the RT remark case; otherwise it keeps the value it
                ' already had.
                NBRLINE = "1"
                FLD2 = ""
                FLD3 = ""
            ElseIf OptNbr1.Checked = True Then
                NBRLINE = "1"
                ' Single-number choices: OptNbr1 shows CBCNBR, OptNbr2 NBR, OptNbr3 OURNBR,
                ' OptNbr4 FCTYNBR and OptNbr5 PINBR, each with FLD3 empty.
                FLD2 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                FLD3 = ""
            ElseIf OptNbr2.Checked = True Then
                NBRLINE = "1"
                FLD2 = ProSinMdl01.Rs4.Fields("NBR").Value
                FLD3 = ""
            ElseIf OptNbr3.Checked = True Then
                NBRLINE = "1"
                FLD2 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                FLD3 = ""
            ElseIf OptNbr4.Checked = True Then
                NBRLINE = "1"
                FLD2 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                FLD3 = ""
            ElseIf OptNbr5.Checked = True Then
                NBRLINE = "1"
                FLD2 = ProSinMdl01.Rs4.Fields("PINBR").Value
                FLD3 = ""
            ElseIf OptNbr6.Checked = True Then
                ' First paired choice: CODENBR in FLD2 and NBR in FLD3. Every paired branch below
                ' has the same shape and differs only in the two field names.
                FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("NBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    ' For case type RT with OptRmk0 checked, the FLD3 number is copied into
                    ' FldRmkNbr and NBRLINE becomes "2". The copy matters because FLD3 itself is
                    ' replaced by CCDE right after this chain. FldRmkNbr is what continuation rows
                    ' print in FLD2 when NcmLin is 1 and BndLin is 0.
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ' Example: with OptNbr6 and NBR holding 4501, FLD2 shows CODENBR, FLD3
                        ' later becomes CCDE, and 4501 moves to the number column of every
                        ' continuation row.
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("NBR").Value
                    End If
                End If
            ElseIf OptNbr7.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("OURNBR").Value
                    End If
                End If
            ElseIf OptNbr8.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                    End If
                End If
            ElseIf OptNbr9.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("PINBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ' In every paired branch, FldRmkNbr takes the field that went into FLD3;
                        ' here that is PINBR.
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("PINBR").Value
                    End If
                End If
            ElseIf OptNbr10.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("NBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("NBR").Value
                    End If
                End If
            ElseIf OptNbr11.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("OURNBR").Value
                    End If
                End If
            ElseIf OptNbr12.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                    End If
                End If
            ElseIf OptNbr13.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("PINBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("PINBR").Value
                    End If
                End If
            ElseIf OptNbr14.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("NBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("OURNBR").Value
                    End If
                End If
            ElseIf OptNbr15.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("NBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                    End If
                End If
            ElseIf OptNbr16.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("NBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("PINBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("PINBR").Value
                    End If
                End If
            ElseIf OptNbr17.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                    End If
                End If
            ElseIf OptNbr18.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("OURNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("PINBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("PINBR").Value
                    End If
                End If
            ElseIf OptNbr19.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("FCTYNBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("PINBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("PINBR").Value
                    End If
                End If
            ElseIf OptNbr20.Checked = True Then
                FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                FLD3 = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                'Mod: 22/02/2010 para mostrar solo OC del primer reg. en el comentario
                If ProSinMdl01.CaseType = "RT" Then
                    If OptRmk0.Checked = True Then
                        NBRLINE = "2"
                        ' The last pair stores CBCNBR as the remark number, the same field OptNbr1
                        ' shows on its own.
                        ExpTableStru.FldRmkNbr = ProSinMdl01.Rs4.Fields("CBCNBR").Value
                    End If
                End If
            Else
                ' No OptNbr option checked: a single number goes in FLD2, SASONBR for the SASOINV
                ' form and CODENBR for any other form.
                NBRLINE = "1"
                If ExpTableStru.PRTFORM = "SASOINV" Then
                    FLD2 = ProSinMdl01.Rs4.Fields("SASONBR").Value  'Mod 22/02/10
                Else
                    FLD2 = ProSinMdl01.Rs4.Fields("CODENBR").Value
                End If
                FLD3 = ""
            End If


            '============= DESCRIPTION FIELD - NCM ========================

            If ProSinMdl01.CaseType = "RT" Then
                ' For case type RT this replaces whatever the number branch put in FLD3 with CCDE.
                ' This applies to RT records only while OptRmk0 is checked.
                If OptRmk0.Checked = True Then
                    FLD3 = ProSinMdl01.Rs4.Fields("CCDE").Value
                End If
            End If
            'Update 03/04/2010
            If NcmLin = 1 Then
                ' With NcmLin = 1 the first row shows the NCM number instead of a description
                ' line. That pushes every description down one row, so continuation rows then read
                ' description field xxi - 1 instead of xxi.
                FLD4 = "NCM: " & ProSinMdl01.Rs4.Fields("NCMNBR").Value  'MOD 31/1/11 NCM en la MISMA LINEA
            Else
                If OptDes0.Checked = True Then
                    FLD4 = ProSinMdl01.Rs4.Fields("DESP1").Value
                Else
                    If OptDes1.Checked = True Then
                        If ExpTableStru.PRTFORM = "SASOINV" Then
                            FLD4 = ProSinMdl01.Rs4.Fields("SDES1").Value  'Mod 22/02/10
                        Else
                            FLD4 = ProSinMdl01.Rs4.Fields("DESE1").Value
                        End If
                    Else
                        If OptDes2.Checked = True Then
                            FLD4 = ProSinMdl01.Rs4.Fields("DESC1").Value 'Mod 22/02/10
                        Else
                            FLD4 = ProSinMdl01.Rs4.Fields("DES1").Value
                        End If
                    End If
                End If
            End If


            ' An item that needs at most one row gets its quantity, unit and price columns on this
            ' first row. Multi-row items leave them blank here and print them on their last row.
            If TtlLin <= 1 Then
                ' The PRCPRT form leaves the quantity empty; the same form test blanks the
                ' currency and total columns in every block below.
                If ExpTableStru.PRTFORM = "PRCPRT" Then 'Mod: 23/01/2012 para omitir la cantidad en la Proforma
                    FLD5 = ""
                Else
                    ' Example: a PSHQTY of 12 formats as "12"; the pattern has no decimal places,
                    ' so any fraction is rounded away.
                    FLD5 = Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######")
                End If
                ' OptKind1 selects CUNIT for the unit column and UPCBC for the price below; every
                ' other kind uses UNIT.
                If OptKind1.Checked = True Then
                    FLD6 = ProSinMdl01.Rs4.Fields("CUNIT").Value
                Else
                    FLD6 = ProSinMdl01.Rs4.Fields("UNIT").Value
                End If
                'Mod: 13/12/2010 para imprimir el campo MDLR
                FLD7 = ExpTableStru.MDLR
                ' The price source follows the kind option: UPCBC for OptKind1, QUP for OptKind3,
                ' UPUDR for Optkind4 and UPINV otherwise. Within each source, OptDci0, OptDci1,
                ' OptDci3 and OptDci4 give 0, 1, 3 or 4 decimal places, and 2 places apply when
                ' none of them is checked.
                If OptKind1.Checked = True Then       'USD
                    If OptDci0.Checked = True Then    'SIN DEC
                        ' With no decimals, a price of zero formats as an empty string, which
                        ' leaves MQUP empty; the total below treats that empty string as 0.
                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                        ' MQUP holds the price exactly as printed, so the total is computed from
                        ' the rounded figure rather than from the raw field.
                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then 'UN DEC
                            ' Example: a UPCBC of 2.5 prints as "2.5". The 0 before the point
                            ' keeps a leading zero, so 0.5 prints as "0.5" and not ".5".
                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then 'TRES DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then 'CUATRO DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                Else
                                    ' Example for the default: 0.333 prints as "0.33", and MQUP
                                    ' holds "0.33".
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    If OptKind3.Checked = True Then   'CUF
                        If OptDci0.Checked = True Then    'SIN DEC
                            FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' UPUDR is used when Optkind4 is checked, through the same five-way
                        ' decimal ladder.
                        If Optkind4.Checked = True Then   'UDR
                            If OptDci0.Checked = True Then    'SIN DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Fallback when none of OptKind1, OptKind3 and Optkind4 is checked:
                            ' the UPINV price.
                            If OptDci0.Checked = True Then 'U-F
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then 'UN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then 'TRES DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then 'CUATRO DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' PRCPRT leaves the currency and total columns empty.
                If ExpTableStru.PRTFORM = "PRCPRT" Then 'Mod: 23/01/2012 para omitir la columna Total
                    FLD9 = ""
                    FLD10 = ""
                Else
                    FLD9 = ExpTableStru.MDLR
                    ' The total is MQUP times PSHQTY with two decimals. Because MQUP is the
                    ' rounded text, a price of 0.333 at the two-decimal default with a quantity of
                    ' 3 gives 0.33 × 3 = "0.99", not "1.00". IIf turns an empty MQUP into 0, and
                    ' the multiplication converts the string back to a number.
                    FLD10 = Format((IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields("PSHQTY").Value), "######0.00") 'Mod: 02/03/2010
                End If

            Else
                ' Multi-row item: the first row leaves its figures empty, with FLD7 and FLD9 set
                ' to six spaces rather than empty strings.
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space(6) 'BLANCOS
                FLD8 = ""
                FLD9 = Space(6) 'BLANCOS
                FLD10 = ""
            End If

        End If

        ' BndLin = 0 means there are no brand rows. Every row after the first, up to TtlLin, is a
        ' description row, and the last one also carries the figures.
        If BndLin = 0 Then
            ' The xxi > 1 test keeps the first row's values from the block above; with BndLin = 0
            ' the upper bound is simply TtlLin.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                ' With NcmLin = 1, the remark number saved on the first row reappears in FLD2 on
                ' every continuation row; it is empty unless the RT/OptRmk0 case filled it.
                If NcmLin = 1 Then
                    FLD2 = ExpTableStru.FldRmkNbr
                Else
                    FLD2 = ""
                End If
                FLD3 = ""

                ' Builds the recordset column name for this row's description line. Format$(n,
                ' "##") turns the number into plain digits, so with NcmLin = 1 and OptDes0, row 3
                ' reads DESP2, while with NcmLin = 0 it reads DESP3.
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                ' On SASOINV with OptDes1, the row number is used without the
                                ' minus one even when NcmLin is 1, so row 2 reads SDES2.
                                DESVAR1 = "SDES" & Format$(xxi, "##") 'Mod: 02/03/10 xxi en lugar de (xxi - 1)
                            Else
                                DESVAR1 = "DESE" & Format$(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format$(xxi - 1, "##") 'Mod 22/02/10
                            Else
                                DESVAR1 = "DES" & Format$(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            ' The same families as in the NcmLin = 1 case, but without the one-row
                            ' shift; for example, row 2 reads DES2 when no description option is
                            ' checked.
                            DESVAR1 = IIf(ExpTableStru.PRTFORM = "SASOINV", "SDES", "DESE") & Format$(xxi, "##")
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format$(xxi, "##") 'Mod 22/02/10
                            Else
                                DESVAR1 = "DES" & Format$(xxi, "##")
                            End If
                        End If
                    End If
                End If

                ' AndAlso keeps Trim from being reached for a DBNull value. When the field is null
                ' or blank, FLD4 to FLD10 are not assigned on this call.
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then
                    ' Rows before the last print only the description, with the figures cleared
                    ' and FLD7 and FLD9 set to six spaces.
                    If xxi < TtlLin Then 'Mod 22/02/2010
                        FLD4 = (ProSinMdl01.Rs4.Fields(DESVAR1).Value)
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else    'Mod 22/02/2010 para poder imprimir OCS cuando la DES termina en el último reg.
                        ' On row xxi = TtlLin the description prints together with quantity, unit,
                        ' unit price and total, so a multi-row item shows its figures on its
                        ' bottom line. The price logic repeats the first-row block exactly.
                        FLD4 = (ProSinMdl01.Rs4.Fields(DESVAR1).Value)
                        'Mod: 23/01/2012 para omitir la cantidad en la Proforma
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked = True Then
                            ' Unit column follows the same OptKind1 rule as on the first row.
                            FLD6 = ProSinMdl01.Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = ProSinMdl01.Rs4.Fields("UNIT").Value
                        End If
                        'Mod: 13/12/2010 para imprimir el campo MDLR
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked = True Then       'USD
                            If OptDci0.Checked = True Then    'SIN DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then 'UN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then 'TRES DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then 'CUATRO DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then   'CUF
                                If OptDci0.Checked = True Then    'SIN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then   'UDR
                                    If OptDci0.Checked = True Then    'SIN DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then 'U-F
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then 'UN DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then 'TRES DEC
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then 'CUATRO DEC
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Same PRCPRT rule and total formula as for a one-row item.
                        If ExpTableStru.PRTFORM = "PRCPRT" Then 'Mod: 23/01/2012 para omitir la columna Total
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format((IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields("PSHQTY").Value), "######0.00")
                        End If
                    End If
                End If
            End If

        Else
            ' With brand rows reserved, description rows run from 2 to TtlLin - BndLin. Example:
            ' TtlLin = 6 and BndLin = 2 give description rows 2 to 4 and brand rows 5 and 6.
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                ' Here FLD2 stays empty even when NcmLin is 1, unlike on the BndLin = 0 path.
                FLD2 = ""
                FLD3 = ""

                ' Field-name selection identical to the BndLin = 0 path, including the SASOINV
                ' exception.
                If NcmLin = 1 Then
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi - 1, "##")
                    Else
                        If OptDes1.Checked = True Then
                            If ExpTableStru.PRTFORM = "SASOINV" Then 'Mod: 22/02/2010
                                DESVAR1 = "SDES" & Format$(xxi, "##")
                            Else
                                DESVAR1 = "DESE" & Format$(xxi - 1, "##")
                            End If
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format$(xxi - 1, "##") 'Mod: 22/02/2010
                            Else
                                DESVAR1 = "DES" & Format$(xxi - 1, "##")
                            End If
                        End If
                    End If
                Else
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi, "##")
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = IIf(ExpTableStru.PRTFORM = "SASOINV", "SDES", "DESE") & Format$(xxi, "##")
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format$(xxi, "##") 'Mod: 22/02/2010
                            Else
                                DESVAR1 = "DES" & Format$(xxi, "##")
                            End If
                        End If
                    End If
                End If

                ' Description rows here clear the other columns to empty strings, not the
                ' six-space values used on the BndLin = 0 path; the figures appear only on a brand
                ' row.
                If Not IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = (ProSinMdl01.Rs4.Fields(DESVAR1).Value)
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If

            ' Rows past the description rows are brand rows, handled at offsets +1 and +2 from
            ' TtlLin - BndLin.
            If xxi > (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""

                ' First brand row. With BndLin = 1 this row is also xxi = TtlLin, so it carries
                ' the full brand text and the figures; with BndLin = 2 it carries only the first
                ' half of the brand text.
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' For case type ELBEFEN, or VELNETRO printed on the PIFBND form, the brand
                        ' line is FBND in square brackets followed by BRAND, or empty when FBND is
                        ' blank. Example: an FBND of " X1 " gives "[X1] BRAND".
                        If ProSinMdl01.CaseType = "ELBEFEN" Or (ProSinMdl01.CaseType = "VELNETRO" And ExpTableStru.PRTFORM = "PIFBND") Then
                            If Trim(ProSinMdl01.Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(ProSinMdl01.Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' Other cases join BRAND, MODELA, MODELB and YEA with single spaces
                            ' after trimming each part; a blank part still leaves its separating
                            ' space.
                            FLD4 = Trim(ProSinMdl01.Rs4.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs4.Fields("MODELA").Value) & " " & Trim(ProSinMdl01.Rs4.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs4.Fields("YEA").Value)
                        End If

                        ' The figures follow, built the same way as in the first-row block,
                        ' because with BndLin = 1 this is the item's bottom row.
                        If ExpTableStru.PRTFORM = "PRCPRT" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######")
                        End If
                        If OptKind1.Checked = True Then
                            FLD6 = ProSinMdl01.Rs4.Fields("CUNIT").Value
                        Else
                            FLD6 = ProSinMdl01.Rs4.Fields("UNIT").Value
                        End If
                        'Mod: 13/12/2010 para imprimir el campo MDLR
                        FLD7 = ExpTableStru.MDLR
                        If OptKind1.Checked = True Then       'USD
                            If OptDci0.Checked = True Then    'SIN DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then 'UN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then 'TRES DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then 'CUATRO DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptKind3.Checked = True Then   'CUF
                                If OptDci0.Checked = True Then    'SIN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If Optkind4.Checked = True Then   'UDR
                                    If OptDci0.Checked = True Then    'SIN DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If OptDci0.Checked = True Then 'U-F
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then 'UN DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then 'TRES DEC
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then 'CUATRO DEC
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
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
                            ' Total for this row, computed from the rounded MQUP as elsewhere.
                            FLD10 = Format((IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields("PSHQTY").Value), "######0.00")
                        End If

                    End If

                    ' With two brand rows, the first holds BRAND and MODELA, and the FBND cases
                    ' print the same bracketed text on both brand rows. FLD5 to FLD10 are not
                    ' assigned in this branch.
                    If BndLin = 2 Then
                        If ProSinMdl01.CaseType = "ELBEFEN" Or (ProSinMdl01.CaseType = "VELNETRO" And ExpTableStru.PRTFORM = "PIFBND") Then
                            If Trim(ProSinMdl01.Rs4.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(ProSinMdl01.Rs4.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            FLD4 = Trim(ProSinMdl01.Rs4.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs4.Fields("MODELA").Value)
                        End If
                    End If
                End If

                ' Second brand row, which is row TtlLin when BndLin = 2. It prints MODELB and YEA,
                ' or the bracketed FBND text again, and adds the figures. Example: TtlLin = 6 with
                ' BndLin = 2 reaches this block at xxi = 6 and the first brand row at xxi = 5.
                If xxi = TtlLin - BndLin + 2 Then
                    If ProSinMdl01.CaseType = "ELBEFEN" Or (ProSinMdl01.CaseType = "VELNETRO" And ExpTableStru.PRTFORM = "PIFBND") Then
                        If Trim(ProSinMdl01.Rs4.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(ProSinMdl01.Rs4.Fields("FBND").Value) & "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        FLD4 = Trim(ProSinMdl01.Rs4.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs4.Fields("YEA").Value)
                    End If

                    If ExpTableStru.PRTFORM = "PRCPRT" Then
                        FLD5 = ""
                    Else
                        ' Quantity, unit and price columns repeat the first-row rules, so the
                        ' item's figures land on its last brand row.
                        FLD5 = Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######")
                    End If

                    If OptKind1.Checked = True Then
                        FLD6 = ProSinMdl01.Rs4.Fields("CUNIT").Value
                    Else
                        FLD6 = ProSinMdl01.Rs4.Fields("UNIT").Value
                    End If
                    'Mod: 13/12/2010 para imprimir el campo MDLR
                    FLD7 = ExpTableStru.MDLR
                    If OptKind1.Checked = True Then       'USD
                        If OptDci0.Checked = True Then    'SIN DEC
                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then 'UN DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then 'TRES DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then 'CUATRO DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind3.Checked = True Then   'CUF
                            If OptDci0.Checked = True Then    'SIN DEC
                                FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Optkind4.Checked = True Then   'UDR
                                If OptDci0.Checked = True Then    'SIN DEC
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then 'U-F
                                    FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                    ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then 'UN DEC
                                        FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                        ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then 'TRES DEC
                                            FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                            ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then 'CUATRO DEC
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
                                                ExpTableStru.MQUP = Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00")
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
                        ' Total for the bottom row, again computed from the rounded MQUP.
                        FLD10 = Format((IIf(ExpTableStru.MQUP = "", 0, ExpTableStru.MQUP) * ProSinMdl01.Rs4.Fields("PSHQTY").Value), "######0.00")
                    End If

                End If

            End If
        End If

        ' Drawing starts here. The cursor drops by the current LINH; on MTIT "1" that new position
        ' also becomes CY, and the end of the method may add LINH again.
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY + LINH
        If MTIT = "1" Then
            CY = Printer.CurrentY
        End If

        ' Each row is 300 units high; the end of the method subtracts this same value from
        ' PAGEREST and adds it to CY.
        LINH = 300
        Printer.FontSize = FONTSZ
        Printer.FontBold = False

        ' Width 4 is used for the outer borders at FldPnt1 and FldPnt8, and width 2 for the inner
        ' separators FldPnt2 to FldPnt7; each line spans CY to CY + LINH.
        Printer.DrawWidth = 4

        ' When TOPRINT is not "Y", all drawing is skipped, yet CY and PAGEREST still advance at
        ' the end, so a row takes its height whether or not anything reaches the paper.
        If TOPRINT = "Y" Then
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        End If

        Printer.DrawWidth = 2

        If TOPRINT = "Y" Then
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
        End If

        ' Right-aligns FLD1 so its text ends at FldChr1 + FldLen1. The measured width is
        ' multiplied by 15, which matches twips per pixel at 96 DPI. Example: FldChr1 = 100,
        ' FldLen1 = 600 and a 20-pixel text start at 700 - 300 = 400.
        Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
        ' Text sits 10 units below the row's top line.
        Printer.CurrentY = CY + 10
        If TOPRINT = "Y" Then
            ' FLD2, FLD3, FLD4, FLD6, FLD7 and FLD9 print left-aligned at their column starts,
            ' while FLD1, FLD5, FLD8 and FLD10 are right-aligned; the font size is reapplied
            ' before each column.
            Printer.Print(FLD1)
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
            ' The quantity is right-aligned like FLD1 but sits 30 units left of its column's right
            ' edge.
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 30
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
            ' On MTIT "2", FLD7 prints only while PAGTRN is "Y", and six spaces print otherwise.
            ' PAGTRN is reset after FLD9, so FLD7 and FLD9 appear only on the first row printed
            ' after PAGTRN is set to "Y".
            If MTIT = "2" Then
                '26/06/2012 para imprimir el puerto solo en el Pkg
                If PAGTRN = "Y" Then
                    Printer.Print(FLD7)
                Else
                    Printer.Print(Space(6))
                End If
            Else
                Printer.Print(FLD7)
            End If

            ' The unit price is right-aligned at FldChr8 + FldLen7.
            Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' The same PAGTRN rule applies to FLD9, and this is where PAGTRN is turned off, so
            ' FLD7 and FLD9 are decided together for each row.
            If MTIT = "2" Then
                '26/06/2012 para imprimir el puerto solo en el Pkg
                If PAGTRN = "Y" Then
                    Printer.Print(FLD9)
                    PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If
            Else
                ' Other MTIT values always print FLD9 and still clear PAGTRN, so a later MTIT "2"
                ' row starts with it off.
                Printer.Print(FLD9)
                '26/06/2012 para imprimir el puerto solo en el Pkg
                PAGTRN = "N"
            End If
            ' The total is right-aligned at FldChr10 + FldLen8.
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            ' On MTIT "2", the item's row xxi = TtlLin gets a horizontal rule along its bottom
            ' edge, across the full table from FldPnt1 to FldPnt8.
            If MTIT = "2" Then
                If xxi = TtlLin Then   'Mod 23/2/10
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                End If
            End If
        End If

        ' Vertical bookkeeping for MTIT "1": on page 1 while Rect is 1, the row only bumps Rect to
        ' 2 and leaves CY and PAGEREST unchanged; every other row subtracts LINH from PAGEREST and
        ' adds it to CY.
        If MTIT = "1" Then
            If Rect = 1 And Pag = 1 Then
                Rect = Rect + 1
            Else
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If

        End If

        ' MTIT "2" always uses LINH: 300 units less page space and CY moved down 300 for the next
        ' row. MTIT "2" does not move CY at the top of the method, so this is its only advance per
        ' row.
        If MTIT = "2" Then
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

    End Sub
End Class
