' Saves the item line entered on this form into the ADO recordset Rs1, then updates running totals
' and other stores from it. Para and Para2 decide how the record is chosen: a blank record is
' appended, or one is inserted at a position by renumbering ITMREC, or the current record is
' edited. Text boxes are then copied into fields, MEA and the unit prices are derived, amendment
' overrides are applied, and one Update commits everything. The saved values are read back into
' module-level variables, which feed the amount, measurement and gross-weight totals and the
' argument-less integration and status routines. Finally the form moves on to the next entry or
' redisplays the page, and this last step runs even when nothing was saved.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX
Imports JRO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must be open and updatable. When neither an add mode nor Para2 "AD" or "IN" applies, no
    ''' record is created, so the edits land on whatever record is current. A save happens only when
    ''' Text10 and Text11 both hold non-blank text.
    ''' </summary>
    Public Sub LodrQtSaveItemOLD()
        ' CSDO and ALLDO are cleared on every call, before the input is checked at all.
        CSDO = ""
        ALLDO = ""
        ' This makes sure MQUP and MUP hold numbers before the pricing branches, because some
        ' later paths read MQUP without assigning it first: the typed-price branches and the block
        ' that rewrites the three order prices.
        If IsNumeric(MQUP) Then
            MQUP = MQUP
        Else
            MQUP = 0
        End If
        If IsNumeric(MUP) Then
            MUP = MUP
        Else
            MUP = 0
        End If
        ' Without both numbers the whole save, the totals and the integration are skipped, but the
        ' navigation at the end still runs.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            If Para = "ODAD" Or Para = "QTAD" Then
                ' In the two add modes a blank record is appended and committed at once. Every
                ' field of ADO type 202 (adVarWChar) gets an empty string and every other field
                ' gets 0, so no field is still Null when the form values are copied in and later
                ' read back into variables. After Update the new record stays current, so every
                ' assignment that follows edits it until the final Update.
                Rs1.AddNew()
                Dim Sixr As Integer
                For Sixr = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(Sixr).Type = 202 Then
                        Rs1.Fields(Sixr).Value = ""
                    Else
                        Rs1.Fields(Sixr).Value = 0
                    End If
                Next
                Rs1.Update()
                ' The new record is numbered with the record count after the append, so with 5
                ' existing records it gets ITMREC 6. This matches the next position only while the
                ' existing ITMREC values run 1..n without gaps.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' PiQtItemTrn counts the items appended in this session, and the tutorial logic at
                ' the end compares it with 4. Inserts do not increase it.
                PiQtItemTrn = PiQtItemTrn + 1
            Else
                ' In the amend modes, Para2 "AD" appends at the end exactly as the add modes above
                ' do.
                If Para2 = "AD" Then
                    Rs1.AddNew()
                    Dim LOdrQtStmix As Integer
                    For LOdrQtStmix = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(LOdrQtStmix).Type = 202 Then
                            Rs1.Fields(LOdrQtStmix).Value = ""
                        Else
                            Rs1.Fields(LOdrQtStmix).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    PiQtItemTrn = PiQtItemTrn + 1
                End If
                If Para2 = "IN" Then
                    ' Insert mode first calls Requery to refresh the set and uses the ITMREC index
                    ' to order it. The loop then walks from the highest number down to the first
                    ' record and adds 1 to every ITMREC above InsertRec. Because it walks
                    ' downward, a value is raised only after the one above it has moved, so two
                    ' records never share a number during the shift. Example: records 1..5 with
                    ' InsertRec 2 become 1, 2, 4, 5, 6.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do Until Rs1.BOF
                        ' A record whose ITMREC equals InsertRec is left alone, so the new item
                        ' lands just after it.
                        If Rs1.Fields("ITMREC").Value > InsertRec Then
                            Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                            Rs1.Update()
                        End If
                        Rs1.MovePrevious()
                    Loop
                    ' The inserted record starts blank like an appended one and is committed
                    ' before it is renumbered.
                    Rs1.AddNew()
                    Dim LOdrQtStmix As Integer
                    For LOdrQtStmix = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(LOdrQtStmix).Type = 202 Then
                            Rs1.Fields(LOdrQtStmix).Value = ""
                        Else
                            Rs1.Fields(LOdrQtStmix).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    ' The blank record takes the freed slot InsertRec + 1, which is 3 in the
                    ' example above. PiQtItemTrn is left unchanged here.
                    Rs1.Fields("ITMREC").Value = InsertRec + 1
                End If
            End If
            ' CSREC takes Text140 when it is a number; otherwise it copies the record's ITMREC.
            If Trim(Text140.Text) <> "" And IsNumeric(Text140.Text) Then
                Rs1.Fields("CSREC").Value = CDbl(Text140.Text)
            Else
                Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
            End If
            ' Text141 goes into a field chosen by CaseType: SASONBR for HKS, NCMNBR for RT, and
            ' FBND for any other value. For RT it is also copied into Text225, so the amendment
            ' block, which writes Text225 into NCMNBR for RT, stores the same value.
            If CaseType = "HKS" Then
                Rs1.Fields("SASONBR").Value = Text141.Text
            ElseIf CaseType = "RT" Then
                Text225.Text = Text141.Text
                Rs1.Fields("NCMNBR").Value = Trim(Text141.Text)
            Else
                Rs1.Fields("FBND").Value = Text141.Text
            End If

            Rs1.Fields("NBR").Value = Text10.Text
            Rs1.Fields("OURNBR").Value = Text11.Text
            ' These single-line nested Ifs take effect only for PI and only for new items (ODAD,
            ' AD or IN); QTAD is not among them. CBCNBR copies NBR, and CODENBR copies whatever
            ' value PINBR receives.
            If PIQT = "PI" Then If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CBCNBR").Value = Text10.Text
            ' PINBR falls back to the Text10 number when Text12 is blank.
            If Trim(Text12.Text) <> "" Then
                Rs1.Fields("PINBR").Value = Text12.Text
                If PIQT = "PI" Then If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CODENBR").Value = Text12.Text
            Else
                Rs1.Fields("PINBR").Value = Text10.Text
                If PIQT = "PI" Then If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then Rs1.Fields("CODENBR").Value = Text10.Text
            End If
            ' Trim only decides the branch, so a box holding only spaces stores an empty string
            ' and any other text is stored as typed.
            If Trim(Text13.Text) <> "" Then Rs1.Fields("FCTYNBR").Value = Text13.Text Else Rs1.Fields("FCTYNBR").Value = ""
            If Trim(Text14.Text) <> "" Then Rs1.Fields("BRAND").Value = Text14.Text Else Rs1.Fields("BRAND").Value = ""
            If Trim(Text15.Text) <> "" Then Rs1.Fields("MODELA").Value = Text15.Text Else Rs1.Fields("MODELA").Value = ""
            If Trim(Text16.Text) <> "" Then Rs1.Fields("MODELB").Value = Text16.Text Else Rs1.Fields("MODELB").Value = ""
            ' Year, unit and the two marks are copied as typed, with no check.
            Rs1.Fields("YEA").Value = Text17.Text
            Rs1.Fields("UNIT").Value = Text19.Text
            Rs1.Fields("SPMARK").Value = Text142.Text
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text
            ' QTY stores 0 for blank or non-numeric input. The value read back into MQ drives the
            ' amount, measurement and weight totals.
            If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) Then
                Rs1.Fields("QTY").Value = CDbl(Text18.Text)
            Else
                Rs1.Fields("QTY").Value = 0
            End If
            ' CRUSD, CSTDLR and CFTCBM come from shared state. An unset dollar code falls back to
            ' LocUseDolr and an unset measurement unit falls back to "1". CFTCBM is read again
            ' after the save to pick the measurement conversion.
            Rs1.Fields("CRUSD").Value = PiQtMfaRate
            If PiQtMfaDlr = Nothing Then PiQtMfaDlr = LocUseDolr
            If PiQtMFaMea = Nothing Then PiQtMFaMea = "1"
            Rs1.Fields("CSTDLR").Value = PiQtMfaDlr
            Rs1.Fields("CFTCBM").Value = PiQtMFaMea
            Rs1.Fields("FCTY").Value = Text112.Text
            ' PICST prefers Text113 when it is a non-zero number, then falls back to Text114, then
            ' to 0; CST below uses the opposite preference. Example: Text113 "12" with Text114 "9"
            ' gives PICST 12 and CST 9. Text113 "12" with Text114 "0" gives 12 for both. A blank
            ' Text113 with Text114 "9" gives 9 for both.
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                ' The text is compared with 0 numerically through late-bound conversion, which
                ' succeeds here because IsNumeric has already passed.
                If Text113.Text <> 0 Then
                    Rs1.Fields("PICST").Value = CDbl(Text113.Text)
                Else
                    If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                        Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                    Else
                        Rs1.Fields("PICST").Value = 0
                    End If
                End If
            Else
                If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                    Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                Else
                    Rs1.Fields("PICST").Value = 0
                End If
            End If
            If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                If Text114.Text <> 0 Then
                    Rs1.Fields("CST").Value = CDbl(Text114.Text)
                Else
                    If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                        Rs1.Fields("CST").Value = CDbl(Text113.Text)
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If
                End If
            Else
                If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                    Rs1.Fields("CST").Value = CDbl(Text113.Text)
                Else
                    Rs1.Fields("CST").Value = 0
                End If
            End If
            ' OPICST and OUP are written only when OPIC and OPUP are numeric. Otherwise the record
            ' keeps its previous value, which is 0 for a freshly created record.
            Rs1.Fields("PPINO").Value = CSPI
            If IsNumeric(OPIC) Then Rs1.Fields("OPICST").Value = OPIC
            If IsNumeric(OPUP) Then Rs1.Fields("OUP").Value = OPUP
            ' MEA is Text117 divided by Text116 when both are positive numbers; failing that it
            ' comes from Text115, and failing that it is 0. Unit "2" keeps five decimals and any
            ' other unit four. Example: 2.5 / 12 = 0.208333… is stored as 0.20833 under unit "2"
            ' and as 0.2083 otherwise. The rounded value is written back to Text115 because the
            ' pricing formulas below read Text115, not the field.
            If PiQtMFaMea = "2" Then
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        ' Format rounds to the pattern and CDbl turns the text back into a number,
                        ' so the stored value and the text shown in Text115 agree digit for digit.
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.00000"))
                        Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.00000")), "#0.00000")

                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "#0.00000")), "#0.00000")
                        Else
                            ' Resetting Text115 to "0" keeps the later CDbl(Text115.Text) calls in
                            ' the pricing formulas from failing on blank or non-numeric text.
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    ' When the two quantity boxes are not both numeric, a numeric Text115 is
                    ' stored rounded, but the box keeps the text as typed.
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            Else
                ' Units other than "2" use the same derivation and fallbacks, rounded to four
                ' decimals.
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000"))
                        Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000")), "##0.0000")
                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "##0.0000")), "##0.0000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            End If
            ' QNTY, PACK, NW and GW store 0 for non-numeric input. QNTY and GW are read back later
            ' to work out the gross-weight change.
            If IsNumeric(Text116.Text) Then
                Rs1.Fields("QNTY").Value = CDbl(Text116.Text)
            Else
                Rs1.Fields("QNTY").Value = 0
            End If
            If IsNumeric(Text117.Text) Then
                Rs1.Fields("PACK").Value = CDbl(Text117.Text)
            Else
                Rs1.Fields("PACK").Value = 0
            End If
            If IsNumeric(Text118.Text) Then
                Rs1.Fields("NW").Value = CDbl(Text118.Text)
            Else
                Rs1.Fields("NW").Value = 0
            End If
            If IsNumeric(Text119.Text) Then
                Rs1.Fields("GW").Value = CDbl(Text119.Text)
            Else
                Rs1.Fields("GW").Value = 0
            End If
            ' The dimensions are written only when numeric, so a blank box leaves the field at its
            ' previous value, which is 0 on a new record. CMINCH is copied as text.
            If IsNumeric(Text70.Text) Then Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            If IsNumeric(Text71.Text) Then Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            If IsNumeric(Text72.Text) Then Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            Rs1.Fields("CMINCH").Value = Text73.Text
            Rs1.Fields("HPLINKADD").Value = Trim(Text1105.Text)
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
            ' The DESP set comes from Text130–Text139 when the first of those boxes is non-blank,
            ' and otherwise from the DES boxes Text120–Text129. Only the first box is tested, so
            ' blank later boxes store blanks. For new PI items, DESE receives the same source.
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
                    Else
                        ' When the first DESP box is blank and the PI item is not new, DESE is
                        ' restored from MDE1–MDE10. These values are only read here.
                        Rs1.Fields("DESE1").Value = MDE1
                        Rs1.Fields("DESE2").Value = MDE2
                        Rs1.Fields("DESE3").Value = MDE3
                        Rs1.Fields("DESE4").Value = MDE4
                        Rs1.Fields("DESE5").Value = MDE5
                        Rs1.Fields("DESE6").Value = MDE6
                        Rs1.Fields("DESE7").Value = MDE7
                        Rs1.Fields("DESE8").Value = MDE8
                        Rs1.Fields("DESE9").Value = MDE9
                        Rs1.Fields("DESE10").Value = MDE10
                    End If
                End If
            End If

            ' DESC mirrors the DES text only for new PI items. The AM block below can replace DESC
            ' and DESE again.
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
            ' MPFT is a percentage: 20 means 20 %, and the formulas divide it by 100. MINS, by
            ' contrast, is added as a plain fraction.
            If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) Then
                MPFT = CDbl(Text110.Text)
            Else
                MPFT = 0
            End If
            ' Setting both boxes to "0" when they are not numeric lets the later numeric
            ' comparisons and CDbl calls run on any input.
            If Not IsNumeric(Text111.Text) Then Text111.Text = 0
            If Not IsNumeric(Text113.Text) Then Text113.Text = 0
            ' For RT, the price is recomputed from cost when the item is new (QTAD, ODAD, AD) or
            ' when no price was typed in Text111. For other RT edits it is recomputed only when
            ' the profit rate has changed. A recomputed price clears USD; otherwise Text111 is
            ' stored as the price and USD is set to "*".
            If CaseType = "RT" Then
                If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" _
                    Or Text111.Text = 0 Then
                    ' Recomputing needs both a non-zero profit rate and a non-zero cost; otherwise
                    ' the typed-price path runs.
                    If (MPFT <> 0) And Text113.Text <> 0 Then
                        Rs1.Fields("USD").Value = ""
                        ' MCAC picks the formula. Take cost 100, PiQtMfaRate 1, MRATE 8, MPFT 20,
                        ' PiQtUseMfrt 10, MEA 0.5 and MINS 0.02. "1" gives 100/8 × 1.2 = 15 with
                        ' no freight or insurance. "2" adds freight and then insurance: (15 + 5) ×
                        ' 1.02 = 20.4. "3" applies both rates in one factor: (12.5 + 5) × 1.22 =
                        ' 21.35. Any other value divides by the margin: 17.5 / 0.78 ≈ 22.4359. MUP
                        ' divides by MRATE and MQUP by MQRAT.
                        If MCAC = "1" Then
                            MUP = CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))

                            MQUP = CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))

                        Else
                            If MCAC = "2" Then
                                MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                                MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                            Else
                                If MCAC = "3" Then
                                    MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                    MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                Else
                                    MUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                                    MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                                End If
                            End If

                        End If
                        ' MDCI sets the decimals: "2" gives two, "4" four, "1" one, "0" none, and
                        ' any other value three. Format rounds and CDbl converts back, so 22.4359
                        ' is stored as 22.44 under "2" and as 22 under "0". UPINV, UPCBC and UPUDR
                        ' copy the rounded MQUP only in the order modes ODAD and ODAM.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            End If
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                End If
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    End If
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "#####"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        If Para = "ODAD" Or Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "#####"))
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
                                End If
                            End If
                        End If
                    Else
                        ' With a typed price, QUP is Text111 rounded, and UP converts it by MQRAT
                        ' / MRATE. Example: Text111 10 with MQRAT 7.8 and MRATE 1 gives UP 78.
                        ' Math.Round rounds exact midpoints to even by default, which can differ
                        ' from Format. MUP and MQUP are not updated here.
                        Rs1.Fields("USD").Value = "*"
                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 4)
                                Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 1)
                                    Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 0)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 3)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 3)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Edited RT items with a typed price are re-priced only when the profit rate
                    ' differs from OPFT at two decimals. Example: OPFT 20 and MPFT 20.001 both
                    ' round to 20.00, so the typed price is kept.
                    If (MPFT <> 0) And Text113.Text <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                        Rs1.Fields("USD").Value = ""
                        If MCAC = "1" Then
                            MUP = CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))
                            MQUP = CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))
                        Else
                            If MCAC = "2" Then
                                MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                                MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                            Else
                                If MCAC = "3" Then
                                    MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                    MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                Else
                                    MUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                                    MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                                End If
                            End If
                        End If
                        ' This uses the same decimal table and the same order-mode price rule as
                        ' the new-item branch above.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            End If
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                End If
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    End If
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "#####"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        If Para = "ODAD" Or Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "#####"))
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
                                End If
                            End If
                        End If
                    Else
                        Rs1.Fields("USD").Value = "*"
                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 4)
                                Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 1)
                                    Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 0)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round((CDbl(Text111.Text) * (1)), 3)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT / MRATE)) * (1), 3)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' For every CaseType other than RT, a non-zero profit rate and cost always trigger
                ' re-pricing with the same four MCAC formulas. There is no typed-price check and
                ' no USD marker.
                If MPFT <> 0 And Text113.Text <> 0 Then
                    If MCAC = "1" Then
                        MUP = CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))
                        MQUP = CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))
                    Else
                        If MCAC = "2" Then
                            MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                            MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                        Else
                            If MCAC = "3" Then
                                MUP = ((CDbl(Text113.Text) * PiQtMfaRate / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                MQUP = ((CDbl(Text113.Text) * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                            Else
                                MUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                                MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                            End If
                        End If
                    End If
                    ' In this branch UP is always formatted to two decimals; only QUP and the
                    ' three order prices follow MDCI.
                    If MDCI = "2" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        End If
                    Else
                        If MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            End If
                        Else
                            If MDCI = "1" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                End If
                            Else
                                If MDCI = "0" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "#####"))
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
                            End If
                        End If
                    End If
                Else
                    ' Without a profit rate or a cost, the typed price is used directly: QUP
                    ' stores it unrounded and UP stores it rounded to three decimals. Example:
                    ' "12.34567" gives QUP 12.34567 and UP 12.346.
                    If IsNumeric(Text111.Text) Then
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
                    ' The order modes copy the unrounded MQUP into all three order price fields.
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = MQUP
                        Rs1.Fields("UPCBC").Value = MQUP
                        Rs1.Fields("UPUDR").Value = MQUP
                    End If
                End If
            End If
            ' For PI, the three order prices are rewritten from the current MQUP with MDCI
            ' decimals. This always happens when SHMRK is "N", and otherwise only for new items
            ' (AD, IN). It runs after the pricing branches, so it replaces what they set, and the
            ' amendment block below can still override it.
            If PIQT = "PI" Then
                If SHMRK = "N" Then
                    If MDCI = "2" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                    Else
                        If MDCI = "4" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        Else
                            If MDCI = "1" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Else
                                If MDCI = "0" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                Else
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                End If
                            End If
                        End If
                    End If
                Else
                    If Para2 = "AD" Or Para2 = "IN" Then
                        If MDCI = "2" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "#####"))
                                    Else
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' In the order modes, edits with AMDKIND "1" or "3" let the alternate boxes override
            ' the descriptions and numbers. DESC comes from Text20–Text29 when Text20 is
            ' non-blank, and otherwise from the DES boxes. DESE comes from Text210–Text219 when
            ' Text210 is non-blank, and otherwise from Text130–Text139.
            If Para2 = "AM" Then
                If Para = "ODAD" Or Para = "ODAM" Then
                    If AMDKIND = "1" Or AMDKIND = "3" Then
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
                                If IsNumeric(Text222.Text) Then Rs1.Fields("UPCBC").Value = CDbl(Text222.Text) Else Rs1.Fields("UPCBC").Value = MQUP
                            Else
                                Rs1.Fields("UPCBC").Value = MQUP
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then Rs1.Fields("UPINV").Value = CDbl(Text223.Text) Else Rs1.Fields("UPINV").Value = MQUP
                            Else
                                Rs1.Fields("UPINV").Value = MQUP
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then Rs1.Fields("UPUDR").Value = CDbl(Text224.Text) Else Rs1.Fields("UPUDR").Value = MQUP
                            Else
                                Rs1.Fields("UPUDR").Value = MQUP
                            End If
                        Else
                            ' Each override applies only when its box is non-blank, and a
                            ' non-numeric price is ignored, so in those cases the value already on
                            ' the record stays.
                            If Trim(Text220.Text) <> "" Then Rs1.Fields("CBCNBR").Value = Text220.Text
                            If Trim(Text221.Text) <> "" Then Rs1.Fields("CODENBR").Value = Text221.Text
                            If Trim(Text222.Text) <> "" Then
                                If IsNumeric(Text222.Text) Then Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                            End If
                        End If
                        ' For RT, Text225 goes into NCMNBR. Other types store Text225 as the
                        ' number BRCN, which is 0 when blank or non-numeric. They also join three
                        ' boxes each, with no separator, into BTL1 and BTL2.
                        If CaseType = "RT" Then
                            Rs1.Fields("NCMNBR").Value = Text225.Text
                        Else
                            If Trim(Text225.Text) <> "" Then
                                If IsNumeric(Text225.Text) Then Rs1.Fields("BRCN").Value = CDbl(Text225.Text) Else Rs1.Fields("BRCN").Value = 0
                            Else
                                Rs1.Fields("BRCN").Value = 0
                            End If
                            Rs1.Fields("BTL1").Value = Text226.Text & Text227.Text & Text228.Text
                            Rs1.Fields("BTL2").Value = Text229.Text & Text230.Text & Text231.Text
                        End If
                    End If
                End If
            End If

            ' This single Update commits every assignment made since the record was created or
            ' positioned.
            Rs1.Update()
            ' The saved values are read back into module-level variables instead of being reused
            ' from the boxes. That way the totals below work from the values as stored, after
            ' rounding and defaulting; the routines called further down take no arguments. MC and
            ' MNOW both receive CST.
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

            MQUP = Rs1.Fields("QUP").Value
            MUP = Rs1.Fields("UP").Value
            MFA = Rs1.Fields("FCTY").Value
            MC = Rs1.Fields("CST").Value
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
            ' The labels show the key numbers just saved.
            Label1101.Text = Rs1.Fields("NBR").Value
            Label1102.Text = Rs1.Fields("OURNBR").Value
            Label1103.Text = Rs1.Fields("PINBR").Value
            Label1104.Text = Rs1.Fields("FCTYNBR").Value
            ' PLUSAMT is the change in the line amount compared with OLDUP × OLDQTY. Example: QUP
            ' 15 and QTY 100 against old values of 14 and 100 gives +100, which is added to MAMT
            ' below.
            PLUSAMT = (MQUP * MQ) - (OLDUP * OLDQTY)
            ' Measurements are totalled in one unit chosen by FRTCAC. With FRTCAC "2", a record
            ' whose CFTCBM is "2" is taken as is and any other record is multiplied by
            ' CftToCbmRate. With any other FRTCAC, CFTCBM "2" is multiplied by CbmToCftRate and
            ' the rest are taken as is. The old measurement gets the same factor as the new one.
            ' Example without conversion: 0.2 × 100 − 0.2 × 80 = 4.
            If FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round((MMEA * MQ) - (OLDMEA * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round(((MMEA * CftToCbmRate) * MQ) - ((OLDMEA * CftToCbmRate) * OLDQTY), 4)
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round(((MMEA * CbmToCftRate) * MQ) - ((OLDMEA * CbmToCftRate) * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round((MMEA * MQ) - (OLDMEA * OLDQTY), 4)
                End If
            End If
            ' Gross weight is spread per piece as GW / QNTY × QTY. Example: GW 12, QNTY 24 and QTY
            ' 100 give 50, and old values of 12, 24 and 80 give 40, so the change is 10. A
            ' non-positive old QNTY skips the old part and a non-positive new QNTY drops the new
            ' part, which avoids dividing by zero.
            If OLDQNTY <= 0 Then
                If MPQ > 0 Then
                    PLUSGW = Math.Round(((MGW / MPQ * MQ)), 2)
                Else
                    PLUSGW = 0
                End If
            Else
                If MPQ > 0 Then
                    PLUSGW = Math.Round((((MGW / MPQ * MQ) - (OLDGW / OLDQNTY * OLDQTY))), 2)
                Else
                    PLUSGW = Math.Round(-((OLDGW / OLDQNTY * OLDQTY)), 2)
                End If
            End If
            ' These are running totals, and each save adds only its own difference.
            MAMT = MAMT + PLUSAMT
            MMM = MMM + PLUSMEA
            MMTGW = MMTGW + PLUSGW
            ' For HKS, a QT save sets MINTGE to "N", which skips the integration block below; a PI
            ' save calls PiToWorkSheet.
            If CaseType = "HKS" Then If PIQT = "QT" Then MINTGE = "N"
            If CaseType = "HKS" Then If PIQT = "PI" Then PiToWorkSheet()
            ' Integration runs only when MPUMK is neither "S" nor "X", MINTGE is not "N" and
            ' ChkToDbs is ticked. TODES follows ChkToDes, and TODBS and FAMD are set to "Y" before
            ' PiToMdb runs; RsAutoNoRec is set to "N" right after.
            If MPUMK <> "S" And MPUMK <> "X" Then
                If MINTGE <> "N" Then
                    If ChkToDbs.Checked = True Then
                        If ChkToDes.Checked = True Then TODES = "Y" Else TODES = "N"
                        TODBS = "Y"
                        FAMD = "Y"
                        PiToMdb()
                        RsAutoNoRec = "N"
                        ' Outside the LOCAL setting and when MAUT is not "1", PiToFcty runs only
                        ' when MFA holds a factory code. Otherwise a message warns that the item
                        ' will not be merged into the factory file.
                        If GoVer <> "LOCAL" Then
                            If MAUT <> "1" Then
                                If Trim(MFA) <> "" Then
                                    PiToFcty()
                                Else
                                    MsgBox("工廠代碼沒輸入, 此項目不會整合到工廠檔 ! 也無法詢價及下訂單 !!")
                                End If
                            End If
                        End If
                        ' Customer and country integration needs a non-zero PICST, a factory code
                        ' or a non-zero QUP; otherwise a message says neither will be updated.
                        ' TODES is forced to "Y" for PiToCstm and then set back from ChkToDes
                        ' before PiToCnty, so the order of these lines matters.
                        If MAUT <> "1" Then
                            If (MPIC <> 0 Or Trim(MFA) <> "") Or MQUP <> 0 Then
                                If GoVer <> "LOCAL" Then
                                    TODES = "Y"
                                    PiToCstm()
                                    If ChkToDes.Checked = True Then TODES = "Y" Else TODES = "N"
                                    PiToCnty()
                                End If
                            Else
                                MsgBox("工廠代碼, 數量, 報價 都沒輸入, 此項目不會整合到客戶檔, 國家檔 !!")
                            End If
                        End If
                        ' Status updates need a non-zero quantity or price and a setting other
                        ' than LOCAL; when both hold, ItemToQtstatu always runs. ItemToOdstatu
                        ' needs PlaceOrder "P". For HKS it also needs PI, a non-zero MDLDT and
                        ' Para2 "AM" or "AD".
                        If GoVer <> "LOCAL" Then
                            If MQ <> 0 Or MQUP <> 0 Then
                                ItemToQtstatu()
                                If CaseType = "HKS" Then
                                    If PIQT = "PI" Then
                                        If Trim(PlaceOrder) = "P" And MDLDT <> 0 Then
                                            If Para2 = "AM" Or Para2 = "AD" Then ItemToOdstatu()
                                        End If
                                    End If
                                Else
                                    If Trim(PlaceOrder) = "P" Then
                                        ItemToOdstatu()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Navigation runs on every call, whether or not anything was saved. In the add modes with
        ' tutorial status "Y" or "X", the fourth added item hides the controls, shows a message
        ' and hands over to TutorPiQtItemValue. Fewer than four items lead to the next entry
        ' through LOdrQtNbrAdd, and more than four go straight to TutorPiQtItemValue.
        If Para = "ODAD" Or Para = "QTAD" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If PiQtItemTrn = 4 Then
                    ControlHide()
                    MsgBox("系統已經為你輸入了 3 筆資料 !! 為節省時間, 系統將會自動做後面的資料 !!" & vbCrLf & vbCrLf & "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
                    TutorPiQtItemValue()
                Else
                    If PiQtItemTrn < 4 Then LOdrQtNbrAdd() Else TutorPiQtItemValue()
                End If
            Else
                LOdrQtNbrAdd()
            End If

        Else
            ' In the amend modes, an append moves on to another new entry. An insert sets Para2
            ' and OperMode back to "AM" before the page is redisplayed from PageBeginItem, so the
            ' next save edits the current record instead of inserting again.
            If Para = "ODAM" Or Para = "QTAM" Then
                If Para2 = "AD" Then
                    LOdrQtNbrAdd()
                Else
                    If Para2 = "IN" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        TxtNbr0.Text = PageBeginItem
                        LodrQtItemShow()
                    Else
                        TxtNbr0.Text = PageBeginItem
                        LodrQtItemShow()
                    End If
                End If
            End If
        End If
    End Sub
End Class
