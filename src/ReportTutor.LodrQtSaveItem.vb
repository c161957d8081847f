' Saves the item shown on the ReportTutor form into the recordset Rs1, then moves the form on to
' its next state. LodrQtSaveItem first picks or creates the target row from Para and Para2: it
' appends a row, inserts one after renumbering ITMREC, or edits the current row. It then copies
' the text boxes into that row's fields, derives the MEA measure and the UP/QUP prices, and writes
' everything with one final Update. The saved row is read back into class-level variables and
' labels, and its change against the OLD* values is added to the MAMT, MMM and MMTGW totals. When
' the checkboxes and flags allow, ExpOdrToHistory is called to pass the item on, and the closing
' branch on Para then picks LOdrQtNbrAdd, TutorPiQtItemValue or LodrQtItemShow, even when nothing
' was saved.
Partial Public Class ReportTutor
    Inherits Form

    ''' <summary>
    ''' Relies on state set before the call: Rs1 open and, in edit modes, positioned on the row to
    ''' change; InsertRec holding the ITMREC after which an inserted row goes; and OLDUP, OLDQTY,
    ''' OLDMEA, OLDGW and OLDQNTY describing the row's earlier values, with zeros there making the
    ''' deltas below equal the full new amounts.
    ''' </summary>
    Sub LodrQtSaveItem()
        ' CSDO and ALLDO are cleared on every call, before the guard below, so they are blank even
        ' when no row is written.
        CSDO = "" : ALLDO = ""
        ' A row is written only when both Text10 and Text11 hold non-blank text; otherwise every
        ' write and the totals are skipped, but the navigation at the end of the method still
        ' runs.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            ' ODAD and QTAD append a new row whatever Para2 holds; other Para values defer to
            ' Para2, where AD appends, IN inserts, and anything else (such as AM) edits the row
            ' Rs1 is already on.
            If Para = "ODAD" Or Para = "QTAD" Then
                Rs1.AddNew()
                ' Every column gets a non-null starting value (an empty string for fields of type
                ' 202, zero for the rest) so the blank row can be saved at once; fields not
                ' written below keep these values.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                ' The blank row is saved straight away and then filled in place; the real values
                ' reach the database at the Update near the end of the method.
                Rs1.Update()
                ' ITMREC numbers rows by count: with 7 rows already present, RecordCount is 8
                ' after the add, so the new row gets 8. PiQtItemTrn counts rows appended this way
                ' and later chooses between TutorPiQtItemValue and LOdrQtNbrAdd.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                PiQtItemTrn = PiQtItemTrn + 1
            Else
                ' Same append as above, used when Para is an amend mode but Para2 asks for an
                ' added row.
                If Para2 = "AD" Then
                    Rs1.AddNew()
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    PiQtItemTrn = PiQtItemTrn + 1
                End If
                If Para2 = "IN" Then
                    ' Requery and Index make the walk below see every row and visit them in ITMREC
                    ' order, from highest to lowest.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Walking down from the last row means each bumped number moves into a slot
                    ' already vacated. Example: rows 1 to 5 with InsertRec 2 become 1, 2, 4, 5, 6
                    ' (5 is bumped first, then 4, then 3), leaving 3 free.
                    Do Until Rs1.BOF = True
                        ' Only rows after InsertRec move, and each one is saved individually as
                        ' soon as it is bumped.
                        If Rs1.Fields("ITMREC").Value > InsertRec Then
                            Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                            Rs1.Update()
                        End If
                        Rs1.MovePrevious()
                    Loop
                    ' The new row takes the freed number InsertRec + 1 rather than RecordCount,
                    ' and PiQtItemTrn is not advanced on this path.
                    Rs1.AddNew()
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = InsertRec + 1
                End If
            End If
            ' CSREC takes the number typed in Text140 when it is numeric, otherwise it mirrors
            ' ITMREC; in edit mode the ITMREC read here is the row's existing one.
            If Trim(Text140.Text) <> "" And IsNumeric(Text140.Text) = True Then
                Rs1.Fields("CSREC").Value = CDbl(Text140.Text)
            Else
                Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
            End If
            ' Text141 lands in one of three fields depending on CaseType: SASONBR for HKS,
            ' BARCODENBR for RT (which also stores Text225 as NCMNBR), and FBND for any other
            ' value.
            If CaseType = "HKS" Then
                Rs1.Fields("SASONBR").Value = Text141.Text
            Else
                If CaseType = "RT" Then
                    Rs1.Fields("BARCODENBR").Value = Text141.Text
                    Rs1.Fields("NCMNBR").Value = Text225.Text
                Else
                    Rs1.Fields("FBND").Value = Text141.Text
                End If
            End If
            Rs1.Fields("NBR").Value = Text10.Text
            Rs1.Fields("OURNBR").Value = Text11.Text
            ' CBCNBR, like CODENBR and the DESE and DESC blocks below, is seeded only for PI when
            ' a row is added or inserted (Para ODAD, Para2 AD or IN); in plain edits these fields
            ' keep what they had.
            If PIQT = "PI" Then
                If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CBCNBR").Value = Text10.Text
            End If
            ' PINBR falls back to Text10 when Text12 is blank, and CODENBR follows the same
            ' choice.
            If Trim(Text12.Text) <> "" Then
                Rs1.Fields("PINBR").Value = Text12.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CODENBR").Value = Text12.Text
                End If
            Else
                Rs1.Fields("PINBR").Value = Text10.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CODENBR").Value = Text10.Text
                End If
            End If
            ' Blank boxes store an empty string rather than whitespace for FCTYNBR, BRAND, MODELA
            ' and MODELB.
            If Trim(Text13.Text) <> "" Then
                Rs1.Fields("FCTYNBR").Value = Text13.Text
            Else : Rs1.Fields("FCTYNBR").Value = ""
            End If
            If Trim(Text14.Text) <> "" Then
                Rs1.Fields("BRAND").Value = Text14.Text
            Else : Rs1.Fields("BRAND").Value = ""
            End If
            If Trim(Text15.Text) <> "" Then
                Rs1.Fields("MODELA").Value = Text15.Text
            Else : Rs1.Fields("MODELA").Value = ""
            End If
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("MODELB").Value = Text16.Text
            Else : Rs1.Fields("MODELB").Value = ""
            End If
            ' These four fields go in exactly as typed, with no blank or numeric check.
            Rs1.Fields("YEA").Value = Text17.Text
            Rs1.Fields("UNIT").Value = Text19.Text
            Rs1.Fields("SPMARK").Value = Text142.Text
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text
            ' QTY is stored as 0 when Text18 is blank or not numeric; it is read back later as MQ
            ' and drives PLUSAMT, PLUSMEA and PLUSGW.
            If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) = True Then
                Rs1.Fields("QTY").Value = CDbl(Text18.Text)
            Else : Rs1.Fields("QTY").Value = 0
            End If
            ' CRUSD stores the same PIQTMFARATE that multiplies Text113 in the price formulas
            ' below.
            Rs1.Fields("CRUSD").Value = PIQTMFARATE
            ' When unset, PiQtMfaDlr falls back to LocUseDolr and PiQtMFaMea to "1", and these
            ' defaults stay in the variables after the call. With "1", MEA below keeps four
            ' decimals, since only "2" selects the five-decimal branch, and CFTCBM stores the
            ' value that later decides the PLUSMEA conversion.
            If PiQtMfaDlr = Nothing Then PiQtMfaDlr = LocUseDolr
            If PiQtMFaMea = Nothing Then PiQtMFaMea = "1"
            Rs1.Fields("CSTDLR").Value = PiQtMfaDlr
            Rs1.Fields("CFTCBM").Value = PiQtMFaMea
            Rs1.Fields("FCTY").Value = Text112.Text
            ' PICST prefers Text113 and falls back to Text114 when Text113 is blank, non-numeric
            ' or zero; CST below does the reverse. Example: Text113 = 0 and Text114 = 12.5 store
            ' 12.5 in both fields, while Text113 = 8 and Text114 = 12.5 store 8 in PICST and 12.5
            ' in CST.
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
                If Text113.Text <> 0 Then
                    Rs1.Fields("PICST").Value = CDbl(Text113.Text)
                Else
                    If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
                        Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                    Else : Rs1.Fields("PICST").Value = 0
                    End If
                End If
            Else
                If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
                    Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                Else : Rs1.Fields("PICST").Value = 0
                End If
            End If
            If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
                If Text114.Text <> 0 Then
                    Rs1.Fields("CST").Value = CDbl(Text114.Text)
                Else
                    If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
                        Rs1.Fields("CST").Value = CDbl(Text113.Text)
                    Else : Rs1.Fields("CST").Value = 0
                    End If
                End If
            Else
                If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
                    Rs1.Fields("CST").Value = CDbl(Text113.Text)
                Else : Rs1.Fields("CST").Value = 0
                End If
            End If
            ' PPINO comes from ExpOdrToHistory.CSPI. OPICST and OUP are written only when OPIC and
            ' OPUP are numeric; otherwise they keep their existing values, which are zero on a
            ' freshly added row.
            Rs1.Fields("PPINO").Value = ExpOdrToHistory.CSPI
            If IsNumeric(OPIC) = True Then Rs1.Fields("OPICST").Value = OPIC
            If IsNumeric(OPUP) = True Then Rs1.Fields("OUP").Value = OPUP
            ' MEA is Text117 divided by Text116 when both are positive, otherwise Text115,
            ' otherwise 0, and Text115 is rewritten to show the stored value. PiQtMFaMea "2" keeps
            ' five decimals and any other value keeps four. Example: Text117 = 3.2 and Text116 = 6
            ' give 0.533333…, stored as 0.53333 under "2" and 0.5333 otherwise.
            If PiQtMFaMea = "2" Then
                If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
                    If Text116.Text > 0 And Text117.Text > 0 Then
                        ' Format rounds to the pattern and CDbl turns the string back into a
                        ' number, so the stored value carries exactly the decimals that are shown.
                        Rs1.Fields("MEA").Value = CDbl(Format(Text117.Text / Text116.Text, "#0.00000"))
                        Text115.Text = Format(CDbl(Format(Text117.Text / Text116.Text, "#0.00000")), "#0.00000")
                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "#0.00000")), "#0.00000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    ' When Text116 or Text117 is not numeric, a usable Text115 is stored rounded
                    ' but left on screen as typed; an unusable one is reset to 0.
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If

            Else
                If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
                    If Text116.Text > 0 And Text117.Text > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format(Text117.Text / Text116.Text, "##0.0000"))
                        Text115.Text = Format(CDbl(Format(Text117.Text / Text116.Text, "##0.0000")), "##0.0000")
                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "##0.0000")), "##0.0000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            End If
            ' QNTY and PACK hold the raw Text116 and Text117 used for MEA. QNTY and GW are read
            ' back later as MPQ and MGW for PLUSGW.
            If IsNumeric(Text116.Text) = True Then
                Rs1.Fields("QNTY").Value = CDbl(Text116.Text)
            Else : Rs1.Fields("QNTY").Value = 0
            End If
            If IsNumeric(Text117.Text) = True Then
                Rs1.Fields("PACK").Value = CDbl(Text117.Text)
            Else : Rs1.Fields("PACK").Value = 0
            End If
            If IsNumeric(Text118.Text) = True Then
                Rs1.Fields("NW").Value = CDbl(Text118.Text)
            Else : Rs1.Fields("NW").Value = 0
            End If
            If IsNumeric(Text119.Text) = True Then
                Rs1.Fields("GW").Value = CDbl(Text119.Text)
            Else : Rs1.Fields("GW").Value = 0
            End If
            ' LENGTH, WIDTH and HEIGHT are written only when numeric, so a blank or invalid box
            ' keeps the earlier value rather than zeroing it.
            If IsNumeric(Text70.Text) = True Then Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            If IsNumeric(Text71.Text) = True Then Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            If IsNumeric(Text72.Text) = True Then Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            Rs1.Fields("CMINCH").Value = Text73.Text
            Rs1.Fields("HPLINKADD").Value = Trim(Text1105.Text)

            ' DES1 to DES10 always come from Text120 to Text129 and are the source for the DESP,
            ' DESE and DESC fallbacks below.
            Rs1.Fields("DES1").Value = Text120.Text
            Rs1.Fields("DES2").Value = Text121.Text
            Rs1.Fields("DES3").Value = Text122.Text
            Rs1.Fields("DES4").Value = Text123.Text
            Rs1.Fields("DES5").Value = Text124.Text
            Rs1.Fields("DES6").Value = Text125.Text
            Rs1.Fields("DES7").Value = Text126.Text
            Rs1.Fields("DES8").Value = Text127.Text
            Rs1.Fields("DES9").Value = Text128.Text
            Rs1.Fields("DES10").Value = Text129.Text
            ' Text130 alone decides for the whole block. When it has text, all ten DESP lines come
            ' from Text130 to Text139, blank ones included; when it is blank, DESP repeats DES1 to
            ' DES10. DESE, on PI add or insert, follows the same source.
            If Trim(Text130.Text) <> "" Then
                Rs1.Fields("DESP1").Value = Text130.Text
                Rs1.Fields("DESP2").Value = Text131.Text
                Rs1.Fields("DESP3").Value = Text132.Text
                Rs1.Fields("DESP4").Value = Text133.Text
                Rs1.Fields("DESP5").Value = Text134.Text
                Rs1.Fields("DESP6").Value = Text135.Text
                Rs1.Fields("DESP7").Value = Text136.Text
                Rs1.Fields("DESP8").Value = Text137.Text
                Rs1.Fields("DESP9").Value = Text138.Text
                Rs1.Fields("DESP10").Value = Text139.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("DESE1").Value = Text130.Text
                        Rs1.Fields("DESE2").Value = Text131.Text
                        Rs1.Fields("DESE3").Value = Text132.Text
                        Rs1.Fields("DESE4").Value = Text133.Text
                        Rs1.Fields("DESE5").Value = Text134.Text
                        Rs1.Fields("DESE6").Value = Text135.Text
                        Rs1.Fields("DESE7").Value = Text136.Text
                        Rs1.Fields("DESE8").Value = Text137.Text
                        Rs1.Fields("DESE9").Value = Text138.Text
                        Rs1.Fields("DESE10").Value = Text139.Text
                    End If
                End If
            Else
                Rs1.Fields("DESP1").Value = Text120.Text
                Rs1.Fields("DESP2").Value = Text121.Text
                Rs1.Fields("DESP3").Value = Text122.Text
                Rs1.Fields("DESP4").Value = Text123.Text
                Rs1.Fields("DESP5").Value = Text124.Text
                Rs1.Fields("DESP6").Value = Text125.Text
                Rs1.Fields("DESP7").Value = Text126.Text
                Rs1.Fields("DESP8").Value = Text127.Text
                Rs1.Fields("DESP9").Value = Text128.Text
                Rs1.Fields("DESP10").Value = Text129.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("DESE1").Value = Text120.Text
                        Rs1.Fields("DESE2").Value = Text121.Text
                        Rs1.Fields("DESE3").Value = Text122.Text
                        Rs1.Fields("DESE4").Value = Text123.Text
                        Rs1.Fields("DESE5").Value = Text124.Text
                        Rs1.Fields("DESE6").Value = Text125.Text
                        Rs1.Fields("DESE7").Value = Text126.Text
                        Rs1.Fields("DESE8").Value = Text127.Text
                        Rs1.Fields("DESE9").Value = Text128.Text
                        Rs1.Fields("DESE10").Value = Text129.Text
                    End If
                End If
            End If
            ' On PI add or insert, DESC always starts as a copy of DES1 to DES10; an amend of kind
            ' 1 or 3 further down may overwrite it.
            If PIQT = "PI" Then
                If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                    Rs1.Fields("DESC1").Value = Text120.Text
                    Rs1.Fields("DESC2").Value = Text121.Text
                    Rs1.Fields("DESC3").Value = Text122.Text
                    Rs1.Fields("DESC4").Value = Text123.Text
                    Rs1.Fields("DESC5").Value = Text124.Text
                    Rs1.Fields("DESC6").Value = Text125.Text
                    Rs1.Fields("DESC7").Value = Text126.Text
                    Rs1.Fields("DESC8").Value = Text127.Text
                    Rs1.Fields("DESC9").Value = Text128.Text
                    Rs1.Fields("DESC10").Value = Text129.Text
                End If
            End If
            ' MPFT is the percentage used in the price formulas. A value of 0 (blank or
            ' non-numeric Text110) turns the calculation off, and the code then falls back to the
            ' price typed in Text111.
            If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) = True Then
                MPFT = CDbl(Text110.Text)
            Else : MPFT = 0
            End If
            ' Non-numeric Text111 and Text113 are replaced on screen by 0, so the comparisons and
            ' arithmetic below can treat them as numbers.
            If IsNumeric(Text111.Text) <> True Then Text111.Text = 0
            If IsNumeric(Text113.Text) <> True Then Text113.Text = 0
            ' RT cases mark each row's USD field: empty when the price was computed, "*" when it
            ' was taken from Text111. Other case types leave USD untouched.
            If CaseType = "RT" Then
                ' On add, or when Text111 is zero, a price is computed whenever MPFT and Text113
                ' are both nonzero.
                If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or Text111.Text = 0 Then
                    If MPFT <> 0 And Text113.Text <> 0 Then
                        Rs1.Fields("USD").Value = ""
                        ' MCAC selects the formula. Each formula is evaluated twice, dividing by
                        ' MRATE for MUP and by MQRAT for MQUP. With Text113 = 100, PIQTMFARATE =
                        ' 1, MRATE = 1 and MPFT = 20, "1" gives 120. "2" adds PiQtUseMfrt times
                        ' Text115 after the percentage and then scales by 1 + MINS, while "3" adds
                        ' it before the percentage and scales by 1 + MPFT/100 + MINS.
                        If MCAC = "1" Then
                            MUP = Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100)
                            MQUP = Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100)
                        ElseIf MCAC = "2" Then
                            MUP = (Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                        ElseIf MCAC = "3" Then
                            MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                        Else
                            ' Here the percentage is applied by division rather than by
                            ' multiplication: MPFT 20 with MINS 0.05 divides by 0.75, so a base of
                            ' 90 becomes 120, and a base of 100 with MINS 0 becomes 125 rather
                            ' than 120.
                            MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                        End If
                        ' MDCI sets how many decimals are kept: "2", "4", "1" and "0" keep that
                        ' many, and any other value keeps three. In order modes ODAD and ODAM, the
                        ' rounded MQUP is also copied into UPINV, UPCBC and UPUDR.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            End If
                        ElseIf MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            End If
                        ElseIf MDCI = "1" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            End If
                        ElseIf MDCI = "0" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            End If
                        Else
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            End If
                        End If
                    Else
                        ' QUP is Text111 itself and UP is Text111 converted by MQRAT/MRATE, both
                        ' rounded to MDCI places with Math.Round, which rounds midpoints to even
                        ' where Format rounds them away from zero. Example: Text111 = 10, MQRAT =
                        ' 7 and MRATE = 1 give QUP 10 and UP 70. UPINV, UPCBC and UPUDR are not
                        ' set on this path.
                        Rs1.Fields("USD").Value = "*"
                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 2)
                        ElseIf MDCI = "4" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 4)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 4)
                        ElseIf MDCI = "1" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 1)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 1)
                        ElseIf MDCI = "0" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 0)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 0)
                        Else
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 3)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 3)
                        End If
                    End If
                Else
                    ' When editing an RT row whose Text111 already holds a price, the price is
                    ' recomputed only if MPFT differs from OPFT at two decimals; otherwise the
                    ' typed price is kept and marked "*". Example: MPFT 15.004 and OPFT 15 both
                    ' round to 15.00, so Text111 is used.
                    If MPFT <> 0 And Text113.Text <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                        Rs1.Fields("USD").Value = ""
                        If MCAC = "1" Then
                            MUP = Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100)
                            MQUP = Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100)
                        ElseIf MCAC = "2" Then
                            MUP = (Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                        ElseIf MCAC = "3" Then
                            MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                        Else
                            MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                            MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                        End If
                        ' Rounding and the order-mode copies follow the same MDCI rule as in the
                        ' add branch above.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            End If
                        ElseIf MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            End If
                        ElseIf MDCI = "1" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            End If
                        ElseIf MDCI = "0" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            End If
                        Else
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            End If
                        End If
                    Else
                        Rs1.Fields("USD").Value = "*"
                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 2)
                        ElseIf MDCI = "4" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 4)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 4)
                        ElseIf MDCI = "1" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 1)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 1)
                        ElseIf MDCI = "0" Then
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 0)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 0)
                        Else
                            Rs1.Fields("QUP").Value = Math.Round((Text111.Text * 1), 3)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE * 1), 3)
                        End If
                    End If
                End If
            Else
                ' Non-RT cases compute with the same MCAC formulas and never touch USD.
                If MPFT <> 0 And Text113.Text <> 0 Then
                    If MCAC = "1" Then
                        MUP = Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100)
                        MQUP = Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100)
                    ElseIf MCAC = "2" Then
                        MUP = (Text113.Text * PIQTMFARATE / MRATE * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                        MQUP = (Text113.Text * PIQTMFARATE / MQRAT * (1 + MPFT / 100) + PiQtUseMfrt * Text115.Text) * (1 + MINS)
                    ElseIf MCAC = "3" Then
                        MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                        MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) * (1 + MPFT / 100 + MINS)
                    Else
                        MUP = (Text113.Text * PIQTMFARATE / MRATE + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                        MQUP = (Text113.Text * PIQTMFARATE / MQRAT + PiQtUseMfrt * Text115.Text) / (1 - MPFT / 100 - MINS)
                    End If
                    ' In this branch UP is always kept to two decimals, whatever MDCI says; only
                    ' QUP and its UPINV, UPCBC and UPUDR copies follow MDCI.
                    If MDCI = "2" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        End If
                    ElseIf MDCI = "4" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        End If
                    ElseIf MDCI = "1" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        End If
                    ElseIf MDCI = "0" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        End If
                    Else
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        End If
                    End If
                Else
                    ' Without a computed price, QUP takes Text111 as typed and UP takes the same
                    ' value rounded to three places; the order-mode copies below use the unrounded
                    ' value.
                    If IsNumeric(Text111.Text) = True Then
                        MQUP = CDbl(Text111.Text)
                        MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                        Rs1.Fields("UP").Value = MUP
                        Rs1.Fields("QUP").Value = MQUP
                    Else
                        Text111.Text = 0
                        MQUP = CDbl(Text111.Text)
                        MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                        Rs1.Fields("UP").Value = MUP
                        Rs1.Fields("QUP").Value = MQUP
                    End If
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = MQUP
                        Rs1.Fields("UPCBC").Value = MQUP
                        Rs1.Fields("UPUDR").Value = MQUP
                    End If
                End If
            End If
            ' An amend in an order (Para ODAD or ODAM with Para2 AM) with AMDKIND 1 or 3 lets the
            ' amend boxes override the descriptions, numbers and prices set above.
            If Para2 = "AM" Then
                If Para = "ODAD" Or Para = "ODAM" Then
                    If AMDKIND = "1" Or AMDKIND = "3" Then
                        ' Text20 decides for the whole DESC block: non-blank means Text20 to
                        ' Text29 are used, and blank means DESC falls back to DES1 to DES10.
                        If Trim(Text20.Text) <> "" Then
                            Rs1.Fields("DESC1").Value = Text20.Text
                            Rs1.Fields("DESC2").Value = Text21.Text
                            Rs1.Fields("DESC3").Value = Text22.Text
                            Rs1.Fields("DESC4").Value = Text23.Text
                            Rs1.Fields("DESC5").Value = Text24.Text
                            Rs1.Fields("DESC6").Value = Text25.Text
                            Rs1.Fields("DESC7").Value = Text26.Text
                            Rs1.Fields("DESC8").Value = Text27.Text
                            Rs1.Fields("DESC9").Value = Text28.Text
                            Rs1.Fields("DESC10").Value = Text29.Text
                        Else
                            Rs1.Fields("DESC1").Value = Text120.Text
                            Rs1.Fields("DESC2").Value = Text121.Text
                            Rs1.Fields("DESC3").Value = Text122.Text
                            Rs1.Fields("DESC4").Value = Text123.Text
                            Rs1.Fields("DESC5").Value = Text124.Text
                            Rs1.Fields("DESC6").Value = Text125.Text
                            Rs1.Fields("DESC7").Value = Text126.Text
                            Rs1.Fields("DESC8").Value = Text127.Text
                            Rs1.Fields("DESC9").Value = Text128.Text
                            Rs1.Fields("DESC10").Value = Text129.Text
                        End If
                        ' Text210 likewise decides the DESE block, which falls back to Text130 to
                        ' Text139.
                        If Trim(Text210.Text) <> "" Then
                            Rs1.Fields("DESE1").Value = Text210.Text
                            Rs1.Fields("DESE2").Value = Text211.Text
                            Rs1.Fields("DESE3").Value = Text212.Text
                            Rs1.Fields("DESE4").Value = Text213.Text
                            Rs1.Fields("DESE5").Value = Text214.Text
                            Rs1.Fields("DESE6").Value = Text215.Text
                            Rs1.Fields("DESE7").Value = Text216.Text
                            Rs1.Fields("DESE8").Value = Text217.Text
                            Rs1.Fields("DESE9").Value = Text218.Text
                            Rs1.Fields("DESE10").Value = Text219.Text
                        Else
                            Rs1.Fields("DESE1").Value = Text130.Text
                            Rs1.Fields("DESE2").Value = Text131.Text
                            Rs1.Fields("DESE3").Value = Text132.Text
                            Rs1.Fields("DESE4").Value = Text133.Text
                            Rs1.Fields("DESE5").Value = Text134.Text
                            Rs1.Fields("DESE6").Value = Text135.Text
                            Rs1.Fields("DESE7").Value = Text136.Text
                            Rs1.Fields("DESE8").Value = Text137.Text
                            Rs1.Fields("DESE9").Value = Text138.Text
                            Rs1.Fields("DESE10").Value = Text139.Text
                        End If
                        If Para2 = "AD" Or Para2 = "IN" Then
                            If Trim(Text220.Text) <> "" Then
                                Rs1.Fields("CBCNBR").Value = Text220.Text
                            Else
                                Rs1.Fields("CBCNBR").Value = Text10.Text
                            End If
                            If Trim(Text221.Text) <> "" Then
                                Rs1.Fields("CODENBR").Value = Text221.Text
                            Else
                                Rs1.Fields("CODENBR").Value = Text12.Text
                            End If
                            If Trim(Text222.Text) <> "" Then
                                If IsNumeric(Text222.Text) = True Then
                                    Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                                Else : Rs1.Fields("UPCBC").Value = MQUP
                                End If
                            Else : Rs1.Fields("UPCBC").Value = MQUP
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) = True Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                Else : Rs1.Fields("UPINV").Value = MQUP
                                End If
                            Else : Rs1.Fields("UPINV").Value = MQUP
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) = True Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                Else : Rs1.Fields("UPUDR").Value = MQUP
                                End If
                            Else : Rs1.Fields("UPUDR").Value = MQUP
                            End If
                        Else
                            ' Each number or price is replaced only when its box is non-blank
                            ' (and, for prices, numeric), so blank boxes keep the values set
                            ' earlier, including the MQUP copies.
                            If Trim(Text220.Text) <> "" Then Rs1.Fields("CBCNBR").Value = Text220.Text
                            If Trim(Text221.Text) <> "" Then Rs1.Fields("CODENBR").Value = Text221.Text
                            If Trim(Text222.Text) <> "" Then
                                If IsNumeric(Text222.Text) = True Then Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) = True Then Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) = True Then Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                            End If
                        End If
                        ' RT stores Text225 as NCMNBR again. Other case types store it as a
                        ' numeric BRCN (0 if blank or non-numeric) and build BTL1 and BTL2 by
                        ' joining three boxes each, with no separators.
                        If CaseType = "RT" Then
                            Rs1.Fields("NCMNBR").Value = Text225.Text
                        Else
                            If Trim(Text225.Text) <> "" Then
                                If IsNumeric(Text225.Text) = True Then
                                    Rs1.Fields("BRCN").Value = CDbl(Text225.Text)
                                Else : Rs1.Fields("BRCN").Value = 0
                                End If
                            Else : Rs1.Fields("BRCN").Value = 0
                            End If
                            Rs1.Fields("BTL1").Value = Text226.Text & Text227.Text & Text228.Text
                            Rs1.Fields("BTL2").Value = Text229.Text & Text230.Text & Text231.Text
                        End If
                    End If
                End If
            End If
            ' This single Update commits every field set above; in edit mode it is the only write
            ' the row receives.
            Rs1.Update()
            ' The stored row is copied back into the class-level variables and the four labels, so
            ' everything after this point reads values as saved (rounded and defaulted) rather
            ' than as typed.
            MNBR = Rs1.Fields("NBR").Value
            MON = Rs1.Fields("OURNBR").Value
            FNBR = Rs1.Fields("FCTYNBR").Value
            PIN = Rs1.Fields("PINBR").Value
            MBND = Rs1.Fields("BRAND").Value
            MDLA = Rs1.Fields("MODELA").Value
            MDLB = Rs1.Fields("MODELB").Value
            MYE = Rs1.Fields("YEA").Value
            MDS1 = Rs1.Fields("DES1").Value
            MDS2 = Rs1.Fields("DES2").Value
            MDS3 = Rs1.Fields("DES3").Value
            MDS4 = Rs1.Fields("DES4").Value
            MDS5 = Rs1.Fields("DES5").Value
            MDS6 = Rs1.Fields("DES6").Value
            MDS7 = Rs1.Fields("DES7").Value
            MDS8 = Rs1.Fields("DES8").Value
            MDS9 = Rs1.Fields("DES9").Value
            MDS10 = Rs1.Fields("DES10").Value
            MDP1 = Rs1.Fields("DESP1").Value
            MDP2 = Rs1.Fields("DESP2").Value
            MDP3 = Rs1.Fields("DESP3").Value
            MDP4 = Rs1.Fields("DESP4").Value
            MDP5 = Rs1.Fields("DESP5").Value
            MDP6 = Rs1.Fields("DESP6").Value
            MDP7 = Rs1.Fields("DESP7").Value
            MDP8 = Rs1.Fields("DESP8").Value
            MDP9 = Rs1.Fields("DESP9").Value
            MDP10 = Rs1.Fields("DESP10").Value
            MQ = Rs1.Fields("QTY").Value
            MU = Rs1.Fields("UNIT").Value
            ' MQUP and MUP are overwritten with the stored QUP and UP, replacing the unrounded
            ' values computed above.
            MQUP = Rs1.Fields("QUP").Value
            MUP = Rs1.Fields("UP").Value
            MFA = Rs1.Fields("FCTY").Value
            MC = Rs1.Fields("CST").Value
            ' MC and MNOW both receive CST.
            MNOW = Rs1.Fields("CST").Value
            MPIC = Rs1.Fields("PICST").Value
            MMEA = Rs1.Fields("MEA").Value
            MPQ = Rs1.Fields("QNTY").Value
            MCFT = Rs1.Fields("PACK").Value
            MNW = Rs1.Fields("NW").Value
            MGW = Rs1.Fields("GW").Value
            MSASONB = Rs1.Fields("SASONBR").Value
            MBARCODENB = Rs1.Fields("BARCODENBR").Value
            MNCMNBR = Rs1.Fields("NCMNBR").Value

            SPMRK42 = Rs1.Fields("SPMARK").Value
            SPMRK43 = Rs1.Fields("SPMARKCSTM").Value
            LofLWH = Rs1.Fields("LENGTH").Value
            WofLWH = Rs1.Fields("WIDTH").Value
            HofLWH = Rs1.Fields("HEIGHT").Value
            LWHtype = Rs1.Fields("CMINCH").Value
            Label1101.Text = Rs1.Fields("NBR").Value
            Label1102.Text = Rs1.Fields("OURNBR").Value
            Label1103.Text = Rs1.Fields("PINBR").Value
            Label1104.Text = Rs1.Fields("FCTYNBR").Value
            ' PLUSAMT is the change in line amount against the OLD* values. Example: old 10 at 2.5
            ' (25) and new 12 at 2.5 (30) give +5, which is then added to MAMT.
            PLUSAMT = MQUP * MQ - (OLDUP * OLDQTY)
            ' PLUSMEA is the change in total measure, in the unit FRTCAC selects. With FRTCAC "2",
            ' a row whose CFTCBM is "2" is used as is and any other is scaled by CftToCbmRate;
            ' with any other FRTCAC, CFTCBM "2" is scaled by CbmToCftRate. The old measure is
            ' scaled by the same rate as the new one, and the result is rounded to four places.
            If FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round(MMEA * MQ - (OLDMEA * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round(MMEA * CftToCbmRate * MQ - (OLDMEA * CftToCbmRate * OLDQTY), 4)
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round(MMEA * CbmToCftRate * MQ - (OLDMEA * CbmToCftRate * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round(MMEA * MQ - (OLDMEA * OLDQTY), 4)
                End If
            End If
            ' PLUSGW spreads GW over QNTY and multiplies by QTY. Example: GW 20, QNTY 10 and QTY
            ' 50 give 100, and against an old GW 20, QNTY 10 and QTY 40 the change is 20. A zero
            ' or negative QNTY, old or new, drops that side from the difference instead of being
            ' divided by.
            If OLDQNTY <= 0 Then
                If MPQ > 0 Then
                    PLUSGW = Math.Round(MGW / MPQ * MQ, 2)
                Else
                    PLUSGW = 0
                End If
            Else
                If MPQ > 0 Then
                    PLUSGW = Math.Round(MGW / MPQ * MQ - (OLDGW / OLDQNTY * OLDQTY), 2)
                Else
                    PLUSGW = Math.Round(-(OLDGW / OLDQNTY * OLDQTY), 2)
                End If
            End If
            ' The running totals receive only the deltas, which is why the OLD* values must
            ' describe this row as it stood before the edit.
            MAMT = MAMT + PLUSAMT
            MMM = MMM + PLUSMEA
            MMTGW = MMTGW + PLUSGW
            ' Passing the item on is skipped when MPUMK is "S" or "X", when MINTGE is "N", or when
            ' ChkToDbs is unchecked.
            If MPUMK <> "S" And MPUMK <> "X" Then
                If MINTGE <> "N" Then
                    If ChkToDbs.Checked = True Then
                        ' TODES mirrors ChkToDes here and is set before any of the calls below.
                        If ChkToDes.Checked = True Then
                            TODES = "Y"
                        Else
                            TODES = "N"
                        End If
                        TODBS = "Y"
                        ' Only rows with a non-blank FCTY (MFA) go to PiToMdb, with FAMD set to
                        ' "Y" first; PiToFcty follows unless GoVer is "LOCAL" or MAUT is "1".
                        If Trim(MFA) <> "" Then
                            ExpOdrToHistory.FAMD = "Y"
                            ExpOdrToHistory.PiToMdb()
                            If GoVer <> "LOCAL" Then
                                If MAUT <> "1" Then
                                    ExpOdrToHistory.PiToFcty()
                                End If
                            End If
                        End If
                        ' This pair runs only when PICST, FCTY or QUP holds something. PiToCstm
                        ' always runs with TODES forced to "Y", and TODES is reset from ChkToDes
                        ' before PiToCnty, so the order of these assignments matters.
                        If MAUT <> "1" Then
                            If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                                If GoVer <> "LOCAL" Then
                                    TODES = "Y"
                                    ExpOdrToHistory.PiToCstm()
                                    If ChkToDes.Checked = True Then
                                        TODES = "Y"
                                    Else
                                        TODES = "N"
                                    End If
                                    ExpOdrToHistory.PiToCnty()
                                End If
                            End If
                        End If
                        ' Status updates need a nonzero QTY or QUP. ItemToOdstatu runs only for
                        ' MPUMK "P" in order modes, with PIQT set to "PI" first, and that value
                        ' stays in PIQT after the method returns.
                        If GoVer <> "LOCAL" Then
                            If MQ <> 0 Or MQUP <> 0 Then
                                ExpOdrToHistory.ItemToQtstatu()
                                If MPUMK = "P" Then
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        PIQT = "PI"
                                        ExpOdrToHistory.ItemToOdstatu()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This navigation runs whether or not a row was saved.
        If Para = "ODAD" Or Para = "QTAD" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ' With TutorStatus "Y" or "X", items 4 through 16 counted in PiQtItemTrn go to
                ' TutorPiQtItemValue; the first three, and any beyond 16, go to LOdrQtNbrAdd.
                ' Every item also goes to LOdrQtNbrAdd when the tutor status is anything else.
                If PiQtItemTrn <= 3 Then
                    LOdrQtNbrAdd()
                ElseIf PiQtItemTrn > 3 And PiQtItemTrn <= 16 Then
                    TutorPiQtItemValue()
                Else
                    LOdrQtNbrAdd()
                End If
            Else
                LOdrQtNbrAdd()
            End If
        ElseIf Para = "ODAM" Or Para = "QTAM" Then
            ' In amend modes an added row leads to LOdrQtNbrAdd. An inserted row switches Para2
            ' and OperMode back to "AM" so the next save edits rather than inserts, and every
            ' other case redraws the page from PageBeginItem.
            If Para2 = "AD" Then
                LOdrQtNbrAdd()
            ElseIf Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                TxtNbr0.Text = PageBeginItem
                LodrQtItemShow()
            Else
                TxtNbr0.Text = PageBeginItem
                LodrQtItemShow()
            End If
        End If
    End Sub
End Class
