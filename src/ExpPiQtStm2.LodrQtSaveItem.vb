' Saves one item line of a quotation or proforma invoice from the form's text boxes into the open
' recordset Rs1, then folds the change into running totals and passes the item on to other files.
' Para and Para2 decide whether a new row is appended, a row is inserted at InsertRec+1 with the
' later item numbers shifted up, or the current row is overwritten in place. CaseType, PIQT and
' MDCI then choose which fields are filled and how prices are rounded. A price comes either from
' cost, exchange rates, margin and freight, or from a price typed by the user. After the final
' Update, the stored values are read back into shared fields, which the totals, the PiTo and
' status routines and the page display then use.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub LodrQtSaveItem()
        ' CSDO and ALLDO are cleared at the start of each call, so values left by an earlier item
        ' do not carry into this one.
        CSDO = "" : ALLDO = ""
        ' A non-numeric MQUP or MUP is reset to 0 and a numeric one is kept. When a row is saved,
        ' both are later reloaded from the stored QUP and UP fields.
        If IsNumeric(MQUP) Then MQUP = MQUP Else MQUP = 0
        If IsNumeric(MUP) Then MUP = MUP Else MUP = 0

        ' Nothing is written unless both Text10 and Text11 hold non-blank text. If either is
        ' blank, the method skips to the navigation step at the end, so the screen still moves on
        ' without a saved row.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            If Para = "ODAD" Or Para = "QTAD" Then
                ' In the add modes a blank row is appended. Each field of type code 202 gets an
                ' empty string and every other field gets 0, so no column is left empty when
                ' values are read back at the end.
                Rs1.AddNew()
                For dj As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(dj).Type = 202 Then
                        Rs1.Fields(dj).Value = ""
                    Else
                        Rs1.Fields(dj).Value = 0
                    End If
                Next
                ' This Update commits the blank row, which stays current, so the assignments below
                ' edit it and the final Update saves them. ITMREC then takes RecordCount, which
                ' already counts the new row: with 5 rows before the add, the new item becomes
                ' number 6.
                Rs1.Update()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' PiQtItemTrn counts rows added through the add paths. The tutorial branch at the
                ' end of the method compares it with 4. Inserted rows are not counted.
                PiQtItemTrn = PiQtItemTrn + 1
            Else
                ' In the amend modes, Para2 "AD" appends a row the same way as above and "IN"
                ' inserts one. Any other value leaves the current row of Rs1 to be overwritten in
                ' place.
                If Para2 = "AD" Then
                    Rs1.AddNew()
                    For dj As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(dj).Type = 202 Then
                            Rs1.Fields(dj).Value = ""
                        Else
                            Rs1.Fields(dj).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    PiQtItemTrn = PiQtItemTrn + 1
                End If
                If Para2 = "IN" Then
                    ' Requery reloads the rows and the ITMREC index orders them, so the loop walks
                    ' from the highest item number down. Each row above InsertRec moves up by one.
                    ' Starting from the top means no two rows hold the same number during the
                    ' shift. Example: rows 1 to 5 with InsertRec 2 become 1, 2, 4, 5, 6.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Not Rs1.BOF
                        If Rs1.Fields("ITMREC").Value > InsertRec Then
                            Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                            Rs1.Update()
                        End If
                        Rs1.MovePrevious()
                    Loop
                    ' The new blank row fills the gap just opened: with InsertRec 2 it becomes
                    ' item 3.
                    Rs1.AddNew()
                    For dj As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(dj).Type = 202 Then
                            Rs1.Fields(dj).Value = ""
                        Else
                            Rs1.Fields(dj).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = InsertRec + 1
                End If
            End If

            ' For ELLEVAN, CSREC always follows the item number, and the box goes to CSREC2 for
            ' proforma invoices. Other cases take a numeric entry from the box and fall back to
            ' the item number.
            If CaseType = "ELLEVAN" Then
                Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
                If PIQT = "PI" Then
                    If Trim(Text140.Text) <> "" Then
                        Rs1.Fields("CSREC2").Value = Text140.Text
                    End If
                End If
            Else
                If Trim(Text140.Text) <> "" And IsNumeric(Text140.Text) Then
                    Rs1.Fields("CSREC").Value = CDbl(Text140.Text)
                Else
                    Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
                End If
            End If

            ' Text141 goes into a field chosen by CaseType: SASONBR for JALTAZO, NCMNBR (trimmed)
            ' for RT and ELLEVAN, and FBND otherwise. For RT and ELLEVAN it is also copied into
            ' Text225. The amendment block later writes Text225, untrimmed, back to NCMNBR.
            If CaseType = "JALTAZO" Then
                Rs1.Fields("SASONBR").Value = Text141.Text
            Else
                If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                    Text225.Text = Text141.Text
                    Rs1.Fields("NCMNBR").Value = Trim(Text141.Text)
                Else
                    Rs1.Fields("FBND").Value = Text141.Text
                End If
            End If

            ' NBR and OURNBR are rewritten on every save, amendments included, from the two boxes
            ' the guard above requires.
            Rs1.Fields("NBR").Value = Text10.Text
            Rs1.Fields("OURNBR").Value = Text11.Text


            ' For a proforma invoice, CBCNBR and CODENBR are seeded from the entered numbers only
            ' while a row is being created (ODAD, AD or IN). An amendment keeps the earlier values
            ' unless the override boxes in the amendment block replace them.
            If PIQT = "PI" Then
                If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                    Rs1.Fields("CBCNBR").Value = Text10.Text
                End If
            End If

            ' PINBR falls back to Text10 when Text12 is blank, and CODENBR follows the same
            ' choice. Since the guard requires Text10, PINBR is never left blank by this step.
            If Trim(Text12.Text) <> "" Then
                Rs1.Fields("PINBR").Value = Text12.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text12.Text
                    End If
                End If
            Else
                Rs1.Fields("PINBR").Value = Text10.Text
                If PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text10.Text
                    End If
                End If
            End If

            ' A box holding only spaces is stored as an empty string. Any other text is stored
            ' exactly as typed, without trimming.
            If Trim(Text13.Text) <> "" Then
                Rs1.Fields("FCTYNBR").Value = Text13.Text
            Else
                Rs1.Fields("FCTYNBR").Value = ""
            End If
            If Trim(Text14.Text) <> "" Then
                Rs1.Fields("BRAND").Value = Text14.Text
            Else
                Rs1.Fields("BRAND").Value = ""
            End If
            If Trim(Text15.Text) <> "" Then
                Rs1.Fields("MODELA").Value = Text15.Text
            Else
                Rs1.Fields("MODELA").Value = ""
            End If
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("MODELB").Value = Text16.Text
            Else
                Rs1.Fields("MODELB").Value = ""
            End If

            ' YEA, UNIT and the two SPMARK fields are copied as typed, whether blank or not.
            Rs1.Fields("YEA").Value = Text17.Text
            Rs1.Fields("UNIT").Value = Text19.Text
            Rs1.Fields("SPMARK").Value = Text142.Text
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text


            ' QTY is 0 for a blank or non-numeric entry. That 0 then feeds the amount and weight
            ' deltas computed after the save.
            If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) Then
                Rs1.Fields("QTY").Value = CDbl(Text18.Text)
            Else
                Rs1.Fields("QTY").Value = 0
            End If
            ' CSTDLR and CFTCBM come from shared settings. Unset values get defaults: PiQtMfaDlr
            ' takes LocUseDolr and PiQtMFaMea takes "1". These defaults stay in the shared fields
            ' for later items.
            Rs1.Fields("CRUSD").Value = PiQtMfaRate
            If PiQtMfaDlr = Nothing Then
                PiQtMfaDlr = LocUseDolr
            End If
            If PiQtMFaMea = Nothing Then
                PiQtMFaMea = "1"
            End If
            Rs1.Fields("CSTDLR").Value = PiQtMfaDlr
            Rs1.Fields("CFTCBM").Value = PiQtMFaMea
            Rs1.Fields("FCTY").Value = Text112.Text
            ' PICST prefers Text113 and CST prefers Text114. Each falls back to the other box when
            ' its own is blank, non-numeric or zero, and becomes 0 when neither box is usable.
            ' Example: Text113 = 0 and Text114 = 8 give PICST 8 and CST 8; Text113 = 6 with
            ' Text114 blank gives 6 for both.
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                If CDbl(Text113.Text) <> 0 Then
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
                If CDbl(Text114.Text) <> 0 Then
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

            ' OPICST and OUP are written only when OPIC and OPUP are numeric. Otherwise the field
            ' keeps its earlier value, or the 0 that a new blank row starts with.
            Rs1.Fields("PPINO").Value = CSPI
            If IsNumeric(OPIC) Then
                Rs1.Fields("OPICST").Value = OPIC
            End If
            If IsNumeric(OPUP) Then
                Rs1.Fields("OUP").Value = OPUP
            End If

            ' MEA is Text117 divided by Text116 when both are positive; otherwise it is the value
            ' typed in Text115. It is rounded to five decimals when PiQtMFaMea is "2" and to four
            ' otherwise. The result is written back to Text115, because the freight terms in the
            ' pricing below read Text115. Example: 2.5 / 12 = 0.208333..., stored as 0.20833 or
            ' 0.2083.
            If PiQtMFaMea = "2" Then
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format((CDbl(Text117.Text) / CDbl(Text116.Text)), "#0.00000"))
                        Text115.Text = Format(CDbl(Format((CDbl(Text117.Text) / CDbl(Text116.Text)), "#0.00000")), "#0.00000")
                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "#0.00000")), "#0.00000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    ' When Text116 or Text117 is not numeric, a usable Text115 is stored rounded
                    ' but the box is not reformatted. An unusable Text115 is reset to "0".
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            Else
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format((CDbl(Text117.Text) / CDbl(Text116.Text)), "##0.0000"))
                        Text115.Text = Format(CDbl(Format((CDbl(Text117.Text) / CDbl(Text116.Text)), "##0.0000")), "##0.0000")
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
            ' QNTY, PACK, NW and GW become 0 when their boxes are not numeric. LENGTH, WIDTH and
            ' HEIGHT are written only for numeric entries and otherwise keep their previous
            ' values.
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
            If IsNumeric(Text70.Text) Then
                Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            End If
            If IsNumeric(Text71.Text) Then
                Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            End If
            If IsNumeric(Text72.Text) Then
                Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            End If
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
            ' The first line decides the whole DESP set. If Text130 is blank, all ten DESP fields
            ' copy the DES boxes, even where Text131 to Text139 hold text.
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
            End If
            ' DESC and DESE are filled only for proforma invoices. DESC falls back to the DES
            ' boxes when Text20 is blank. DESE falls back to the boxes Text130 to Text139
            ' themselves, not to the stored DESP values. So when Text130 is also blank, DESE
            ' receives those boxes' text rather than the DES lines.
            If PIQT = "PI" Then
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
            End If

            ' MPFT comes from Text110 and is 0 for blank or non-numeric input. A 0 here sends
            ' every pricing branch below to the price typed in Text111 instead of a cost-based
            ' price.
            If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) Then
                MPFT = CDbl(Text110.Text)
            Else
                MPFT = 0
            End If

            ' Text111 and Text113 are set to "0" when not numeric, so the CDbl calls in the
            ' pricing below always get a number. The user also sees the reset value in those
            ' boxes.
            If Not IsNumeric(Text111.Text) Then
                Text111.Text = 0
            End If
            If Not IsNumeric(Text113.Text) Then
                Text113.Text = 0
            End If

            If CaseType = "RT" Then

                ' For RT rows, when adding or when no price is typed in Text111, the price is
                ' computed from cost if MPFT and Text113 are both non-zero. Otherwise the typed
                ' price is used and USD is set to "*" to mark it.
                If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or CDbl(Text111.Text) = 0 Then
                    If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                        Rs1.Fields("USD").Value = ""
                        ' MCAC picks the formula. "1" is cost × PiQtMfaRate ÷ rate × (1 +
                        ' MPFT/100). "2" adds freight (PiQtUseMfrt × Text115) after the margin,
                        ' then multiplies by 1 + MINS. "3" adds freight before one combined factor
                        ' of 1 + MPFT/100 + MINS. Any other value divides by 1 − MPFT/100 − MINS.
                        ' MUP uses MRATE and MQUP uses MQRAT. With cost 10, both rates 1, no
                        ' freight, MINS 0 and MPFT 20, "1" gives 12 and the last form gives 12.5.
                        If MCAC = "1" Then
                            MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))
                            MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))
                        ElseIf MCAC = "2" Then
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                        ElseIf MCAC = "3" Then
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))
                        Else
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                        End If
                        ' MDCI sets the number of decimals: "2" gives two, "4" four, "1" one, "0"
                        ' none, and anything else three. Format rounds to that many places and
                        ' CDbl turns the text back into a number, so 12.3456 under MDCI "2" is
                        ' stored as 12.35.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            ' The invoice, JALRINEX and UDR prices are seeded here only for order
                            ' entry; quotations leave them as they were.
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
                        ' With a typed price, QUP is Text111 rounded to the MDCI places. UP
                        ' converts it by MQRAT ÷ MRATE. Example: Text111 = 5, MQRAT = 7.8 and
                        ' MRATE = 1 give QUP 5 and UP 39. The three invoice prices are not touched
                        ' in this block.
                        Rs1.Fields("USD").Value = "*"

                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 4)
                                Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 1)
                                    Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 0)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 3)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 3)
                                    End If
                                End If
                            End If
                        End If
                    End If

                Else

                    ' When an RT amendment already has a typed price, the price is recalculated
                    ' from cost only if the margin differs from OPFT after both are rounded to two
                    ' decimals. Example: OPFT 20 and MPFT 20.001 round to the same value, so the
                    ' typed price stays and USD becomes "*".
                    If MPFT <> 0 And CDbl(Text113.Text) <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                        Rs1.Fields("USD").Value = ""
                        If MCAC = "1" Then
                            MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))
                            MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))
                        ElseIf MCAC = "2" Then
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                        ElseIf MCAC = "3" Then
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))
                        Else
                            MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                            MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))
                        End If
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
                        Rs1.Fields("USD").Value = "*"

                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 2)
                            Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 4)
                                Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 1)
                                    Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 0)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 3)
                                        Rs1.Fields("UP").Value = Math.Round(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, 3)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Outside RT, a cost-based price needs only a non-zero MPFT and a non-zero cost.
                ' No USD mark is set and OPFT is not compared.
                If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                    If MCAC = "1" Then
                        MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))

                        MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))

                    ElseIf MCAC = "2" Then
                        MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)

                        MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)

                    ElseIf MCAC = "3" Then
                        MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))

                        MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS))

                    Else

                        MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))

                        MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS))

                    End If

                    ' In this branch UP is rounded to two decimals whatever MDCI says. Only QUP
                    ' and the three seeded prices follow MDCI.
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
                    ' Without a cost-based price, QUP takes Text111 as typed and unrounded, while
                    ' UP is rounded to three decimals. For orders, the three seeded prices copy
                    ' the unrounded QUP. Example: Text111 = 1.23456 gives QUP 1.23456 and UP
                    ' 1.235.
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
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = MQUP
                        Rs1.Fields("UPCBC").Value = MQUP
                        Rs1.Fields("UPUDR").Value = MQUP
                    End If
                End If
            End If

            ' For a proforma invoice with SHMRK "N", UPINV, UPCBC and UPUDR are rounded again from
            ' MQUP on every save, replacing anything set above. With any other SHMRK this happens
            ' only when the row is being added or inserted.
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

            ' Amendments (Para2 "AM") of rows under ODAD or ODAM with AMDKIND "1" or "3" rewrite
            ' the DESC and DESE sets with the same fallbacks as the PI step. They then apply the
            ' override boxes Text220 to Text224.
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
                                If IsNumeric(Text222.Text) Then
                                    Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                                Else
                                    Rs1.Fields("UPCBC").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPCBC").Value = MQUP
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                Else
                                    Rs1.Fields("UPINV").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPINV").Value = MQUP
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                Else
                                    Rs1.Fields("UPUDR").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPUDR").Value = MQUP
                            End If
                        Else
                            ' The override boxes replace a field only when they are non-blank, and
                            ' the price overrides only when they are also numeric. Empty boxes
                            ' leave CBCNBR, CODENBR and the three prices as they were.
                            If Trim(Text220.Text) <> "" Then
                                Rs1.Fields("CBCNBR").Value = Text220.Text
                            End If
                            If Trim(Text221.Text) <> "" Then
                                Rs1.Fields("CODENBR").Value = Text221.Text
                            End If

                            If Trim(Text222.Text) <> "" Then
                                If IsNumeric(Text222.Text) Then
                                    Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                                End If
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                End If
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                End If
                            End If
                        End If

                        ' For RT and ELLEVAN, Text225 holds the NCMNBR value. In other cases it
                        ' is a numeric BRCN, which is 0 when blank or non-numeric.
                        If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                            Rs1.Fields("NCMNBR").Value = Text225.Text
                        Else
                            If Trim(Text225.Text) <> "" Then
                                If IsNumeric(Text225.Text) Then
                                    Rs1.Fields("BRCN").Value = CDbl(Text225.Text)
                                Else
                                    Rs1.Fields("BRCN").Value = 0
                                End If
                            Else
                                Rs1.Fields("BRCN").Value = 0
                            End If
                            ' BTL1 and BTL2 each join three boxes as text with no separator, so
                            ' "A", "B" and "C" give "ABC".
                            Rs1.Fields("BTL1").Value = Text226.Text + Text227.Text + Text228.Text
                            Rs1.Fields("BTL2").Value = Text229.Text + Text230.Text + Text231.Text
                        End If
                    End If
                End If
            End If

            ' This Update saves every assignment made since the row was chosen. The values are
            ' then read back from Rs1, not from the boxes, so MQUP, MUP and the descriptions hold
            ' exactly what was stored after rounding and fallbacks.
            Rs1.Update()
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
            ' The DESC and DESE copies are refreshed only for proforma invoices. For quotations,
            ' MDC1 to MDE10 keep whatever they held before.
            If PIQT = "PI" Then
                MDC1 = Rs1.Fields("DESC1").Value
                MDC2 = Rs1.Fields("DESC2").Value
                MDC3 = Rs1.Fields("DESC3").Value
                MDC4 = Rs1.Fields("DESC4").Value
                MDC5 = Rs1.Fields("DESC5").Value
                MDC6 = Rs1.Fields("DESC6").Value
                MDC7 = Rs1.Fields("DESC7").Value
                MDC8 = Rs1.Fields("DESC8").Value
                MDC9 = Rs1.Fields("DESC9").Value
                MDC10 = Rs1.Fields("DESC10").Value
                MDE1 = Rs1.Fields("DESE1").Value
                MDE2 = Rs1.Fields("DESE2").Value
                MDE3 = Rs1.Fields("DESE3").Value
                MDE4 = Rs1.Fields("DESE4").Value
                MDE5 = Rs1.Fields("DESE5").Value
                MDE6 = Rs1.Fields("DESE6").Value
                MDE7 = Rs1.Fields("DESE7").Value
                MDE8 = Rs1.Fields("DESE8").Value
                MDE9 = Rs1.Fields("DESE9").Value
                MDE10 = Rs1.Fields("DESE10").Value
            End If

            MQ = Rs1.Fields("QTY").Value
            MU = Rs1.Fields("UNIT").Value

            MQUP = Rs1.Fields("QUP").Value
            MUP = Rs1.Fields("UP").Value
            MFA = Rs1.Fields("FCTY").Value

            MC = Rs1.Fields("CST").Value

            ' MC and MNOW both take the stored CST.
            MNOW = Rs1.Fields("CST").Value
            MPIC = Rs1.Fields("PICST").Value
            MMEA = Rs1.Fields("MEA").Value
            MPQ = Rs1.Fields("QNTY").Value
            MCFT = Rs1.Fields("PACK").Value
            MNW = Rs1.Fields("NW").Value
            MGW = Rs1.Fields("GW").Value
            ' SASONBR, BARCODENBR and NCMNBR are read back even when this call did not write them.
            ' They then carry the row's existing value, or the blank-row default.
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


            ' Each total changes by the difference between this row's new and previous values, so
            ' saving an unchanged row again adds nothing. Example: QUP 12 and QTY 100 against
            ' OLDUP 10 and OLDQTY 100 add 200 to MAMT.
            PLUSAMT = (MQUP * MQ) - (OLDUP * OLDQTY)
            ' FRTCAC fixes the unit of the measure delta. With "2", a row whose CFTCBM is "2" is
            ' taken as is and other rows are scaled by CftToCbmRate. Otherwise, rows with CFTCBM
            ' "2" are scaled by CbmToCftRate. The old measure is scaled by the same rate as the
            ' new one. Example without scaling: 0.2 × 100 − 0.2 × 80 = 4.
            If FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round((MMEA * MQ) - (OLDMEA * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round((MMEA * CftToCbmRate * MQ) - (OLDMEA * CftToCbmRate * OLDQTY), 4)
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round((MMEA * CbmToCftRate * MQ) - (OLDMEA * CbmToCftRate * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round((MMEA * MQ) - (OLDMEA * OLDQTY), 4)
                End If
            End If

            ' Gross weight is scaled as GW ÷ QNTY × QTY and rounded to two decimals. Nothing old
            ' is subtracted when OLDQNTY is not positive, and the new part counts as 0 when QNTY
            ' is not positive. Example: GW 12, QNTY 6 and QTY 100 give 200.
            If OLDQNTY <= 0 Then
                If MPQ > 0 Then
                    PLUSGW = Math.Round((MGW / MPQ) * MQ, 2)
                Else
                    PLUSGW = 0
                End If
            Else
                If MPQ > 0 Then
                    PLUSGW = Math.Round(((MGW / MPQ) * MQ) - ((OLDGW / OLDQNTY) * OLDQTY), 2)
                Else
                    PLUSGW = System.Math.Round(-((OLDGW / OLDQNTY) * OLDQTY), 2)
                End If
            End If
            MAMT = MAMT + PLUSAMT
            MMM = MMM + PLUSMEA
            MMTGW = MMTGW + PLUSGW

            ' A JALTAZO quotation is not passed on to the other files.
            If CaseType = "JALTAZO" Then
                If PIQT = "QT" Then
                    MINTGE = "N"
                End If
            End If

            ' JALTAZO proforma invoice rows are also passed to PiToWorkSheet, before and apart
            ' from the checks below.
            If CaseType = "JALTAZO" Then
                If PIQT = "PI" Then
                    PiToWorkSheet()
                End If
            End If

            ' The item is passed on only when MPUMK is neither "S" nor "X", MINTGE is not "N" and
            ' ChkToDbs is checked. TODES mirrors ChkToDes, and TODBS and FAMD are set to "Y",
            ' before PiToMdb is called.
            If MPUMK <> "S" And MPUMK <> "X" Then
                If MINTGE <> "N" Then
                    If ChkToDbs.Checked = True Then
                        If ChkToDes.Checked = True Then
                            TODES = "Y"
                        Else
                            TODES = "N"
                        End If
                        TODBS = "Y"
                        FAMD = "Y"
                        PiToMdb()

                        ' Outside the LOCAL version, and unless MAUT is "1", PiToFcty runs only
                        ' when MFA holds a factory code. Otherwise a message tells the user the
                        ' item will not be merged into the factory file.
                        If GoVer <> "LOCAL" Then
                            If MAUT <> "1" Then
                                If Trim(MFA) <> "" Then
                                    PiToFcty()
                                Else
                                    MsgBox("工廠代碼沒輸入, 此項目不會整合到工廠檔 ! 也無法詢價及下訂單 !!")
                                End If
                            End If
                        End If

                        ' PiToCstm and PiToCnty need a non-zero MPIC, a factory code or a non-zero
                        ' MQUP. TODES is forced to "Y" for PiToCstm and then set again from
                        ' ChkToDes for PiToCnty, so the order of these calls and assignments
                        ' matters.
                        If MAUT <> "1" Then
                            If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                                If GoVer <> "LOCAL" Then
                                    TODES = "Y"
                                    PiToCstm()
                                    If ChkToDes.Checked = True Then
                                        TODES = "Y"
                                    Else
                                        TODES = "N"
                                    End If
                                    PiToCnty()
                                End If
                            Else
                                MsgBox("工廠代碼, 數量, 報價 都沒輸入, 此項目不會整合到客戶檔, 國家檔 !!")
                            End If
                        End If

                        ' ItemToQtstatu runs outside the LOCAL version whenever the stored
                        ' quantity or the quoted price is non-zero.
                        If GoVer <> "LOCAL" Then
                            If MQ <> 0 Or MQUP <> 0 Then
                                ItemToQtstatu()
                                If CaseType = "JALTAZO" Then
                                    If PIQT = "PI" Then
                                        If Para2 = "AM" Then
                                            ' For an amended JALTAZO invoice item, an entry is
                                            ' written to TABLE1 of LOGRECORD.MDB, keyed by INDTE,
                                            ' the current time to the second. Seek looks for a row
                                            ' with that stamp, and a new row is added only when
                                            ' none exists, so two amendments within the same
                                            ' second log once.
                                            ComputerName = My.Computer.Name
                                            INDTE = Format(Date.Now, "yyyyMMddHHmmss")
                                            AdoLogFile()
                                            Mdb10 = OperDir + "LOGRECORD.MDB;"
                                            Conn10 = New ADODB.Connection
                                            Rs10 = New ADODB.Recordset
                                            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 + "Jet OLEDB:Database Password=" & PSWD + ";")
                                            Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                            SqlString10 = "TABLE1"
                                            Rs10.Index = "INDATE"
                                            Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                                            RsOp10 = "Y"
                                            Rs10.Requery()
                                            Rs10.Index = "INDATE"
                                            Rs10.Seek(INDTE)
                                            If Rs10.EOF Then
                                                ' The same blank-row pattern as Rs1 is used: the
                                                ' defaults are committed first, then INDATE, the
                                                ' host name, a text with the item number and MDLDT,
                                                ' PINO and PlaceOrder are filled in and saved. Rs10
                                                ' and Conn10 are then closed and RsOp10 returns to
                                                ' "N".
                                                Rs10.AddNew()
                                                For dj As Integer = 0 To Rs10.Fields.Count - 1
                                                    If Rs10.Fields(dj).Type = 202 Then
                                                        Rs10.Fields(dj).Value = ""
                                                    Else
                                                        Rs10.Fields(dj).Value = 0
                                                    End If
                                                Next
                                                Rs10.Update()
                                                Rs10.Fields("INDATE").Value = (INDTE)
                                                Rs10.Fields("HOSTNAME").Value = ComputerName
                                                Rs10.Fields("PROCEDURE").Value = "PI 修改第 " & Rs1.Fields("ITMREC").Value & " 筆 ! 下單日 " & MDLDT
                                                Rs10.Fields("PINUMBER").Value = PINO
                                                Rs10.Fields("PUMRK").Value = PlaceOrder
                                                Rs10.Update()
                                            End If
                                            Rs10.Close()
                                            Conn10.Close()
                                            RsOp10 = "N"
                                        End If
                                        ' For JALTAZO, order status is updated only when the
                                        ' trimmed PlaceOrder is "P", MDLDT differs from the date
                                        ' literal tested here, and the row was amended or added.
                                        ' An inserted row ("IN") does not qualify.
                                        If Trim(PlaceOrder) = "P" And MDLDT <> #12/30/1899# Then
                                            If Para2 = "AM" Or Para2 = "AD" Then
                                                ItemToOdstatu()
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Outside JALTAZO, the order status follows any item whose
                                    ' PlaceOrder is "P" or "V".
                                    If Trim(PlaceOrder) = "P" Or Trim(PlaceOrder) = "V" Then
                                        ItemToOdstatu()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Navigation runs whether or not a row was saved above. In the add modes LOdrQtNbrAdd
        ' starts the next entry, except under TutorStatus "Y" or "X". There, once PiQtItemTrn
        ' reaches 4, the controls are hidden, a message is shown and TutorPiQtItemValue fills in
        ' the rest; counts above 4 go straight to TutorPiQtItemValue.
        If Para = "ODAD" Or Para = "QTAD" Then
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                If PiQtItemTrn = 4 Then
                    ControlHide()
                    MsgBox("系統已經為你輸入了 3 筆資料 !! 為節省時間, 系統將會自動做後面的資料 !!" + vbCrLf + vbCrLf + "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
                    TutorPiQtItemValue()
                Else
                    If PiQtItemTrn < 4 Then
                        LOdrQtNbrAdd()
                    Else
                        TutorPiQtItemValue()
                    End If
                End If
            Else
                LOdrQtNbrAdd()
            End If
        Else
            ' In the amend modes, an added row leads to another new entry. After an insert, Para2
            ' and OperMode switch to "AM" so the next save amends rather than inserts again, and
            ' the page is redrawn from PageBeginItem, just as after a plain amendment.
            If Para = "ODAM" Or Para = "QTAM" Then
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
        End If
    End Sub
End Class
