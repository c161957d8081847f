' Saves one quotation or order item from the form's text boxes into the open recordset Rs1, then
' updates running totals and passes the item on to other stores. Para and Para2 decide whether the
' row is appended, inserted by renumbering ITMREC, or amended in place. PIQT and CaseType decide
' which columns receive which boxes. The unit prices UP and QUP are either computed from the cost
' in Text113 with the markup MPFT, using the MCAC formula and the MDCI decimals, or taken from the
' typed price in Text111. After the single final Update, stored values are copied back into
' form-level variables, and the change against the OLD* values is added to MAMT, MMM and MMTGW.
' The save hands off to PiToMdb, PiToFcty, PiToCstm, PiToCnty and the status routines, and then
' moves on to the next add, back to the page display, or to tutor filling.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must already be open and updatable. For an amendment (Para2 "AM") no row is added, so
    ''' every write goes to whatever record Rs1 is positioned on. Many results are left in shared
    ''' form variables rather than returned: MQUP, MUP, MPFT, the MDS/MDP/MDC/MDE sets and the PLUS*
    ''' deltas.
    ''' </summary>
    Public Sub LodrQtSaveItem()
      CSDO = ""
      ALLDO = ""
      ' MQUP and MUP are forced to 0 when they hold non-numeric values. Some price branches below
      ' never assign them, and they are used in arithmetic afterwards.
      If IsNumeric(MQUP) = True Then
         MQUP = MQUP
      Else
         MQUP = 0
      End If
      If IsNumeric(MUP) = True Then
         MUP = MUP
      Else
         MUP = 0
      End If
      ' The whole save, including totals and integration, runs only when both Text10 and Text11
      ' are non-blank. Otherwise control falls straight through to the navigation block at the
      ' end, and nothing is written.
      If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
         WCStr = Trim(Text10.Text)
         ' ChkOurnbrAscIICodeCorrect works through shared fields: it reads WCStr and leaves its
         ' result in NewStr. Each box must be loaded into WCStr immediately before the call, and
         ' NewStr read back immediately after it.
         Call ChkOurnbrAscIICodeCorrect()
         Text10.Text = NewStr

         WCStr = Trim(Text11.Text)
         Call ChkOurnbrAscIICodeCorrect()
         Text11.Text = NewStr

         If Para = "ODAD" Or Para = "QTAD" Then
            ' Appending works in two steps. The new row is filled with blank strings (field Type
            ' 202) or zeros and committed, so no column is left empty. Only then is ITMREC set to
            ' the record count, which numbers the row last. Example: with 5 rows, Update makes
            ' RecordCount 6 and ITMREC becomes 6. That ITMREC value stays pending until the Update
            ' near the end.
            Rs1.AddNew()
            For i = 0 To Rs1.Fields.Count - 1
               With Rs1.Fields(i)
                  If .Type = 202 Then
                     .Value = ""
                  Else
                     .Value = 0
                  End If
               End With
            Next
            Rs1.Update()
            Rs1.Fields("ITMREC").Value = Rs1.RecordCount
            ' PiQtItemTrn counts rows appended in add modes. The tutor logic at the end compares
            ' it with 4. The insert branch does not increment it.
            PiQtItemTrn = PiQtItemTrn + 1
         Else
            ' In amendment modes (ODAM or QTAM), Para2 chooses the action: "AD" appends a row as
            ' above, "IN" inserts after InsertRec, and any other value amends the current row.
            If Para2 = "AD" Then
               Rs1.AddNew()
               For i = 0 To Rs1.Fields.Count - 1
                  With Rs1.Fields(i)
                     If .Type = 202 Then
                        .Value = ""
                     Else
                        .Value = 0
                     End If
                  End With
               Next
               Rs1.Update()
               Rs1.Fields("ITMREC").Value = Rs1.RecordCount
               PiQtItemTrn = PiQtItemTrn + 1
            End If
            If Para2 = "IN" Then
               ' Insertion makes room by renumbering. After a requery, rows are walked in ITMREC
               ' index order from the last one back to the first, and every ITMREC above InsertRec
               ' is raised by 1. A new row then takes InsertRec + 1. Example: rows 1 to 5 with
               ' InsertRec 2 become 1, 2, 4, 5, 6, and the new row is 3.
               Rs1.Requery()
               Rs1.Index = "ITMREC"
               Rs1.MoveLast()
               Do Until Rs1.BOF = True
                  If Rs1.Fields("ITMREC").Value > InsertRec Then
                     Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                     Rs1.Update()
                  End If
                  Rs1.MovePrevious()
               Loop
               Rs1.AddNew()
               For i = 0 To Rs1.Fields.Count - 1
                  With Rs1.Fields(i)
                     If .Type = 202 Then
                        .Value = ""
                     Else
                        .Value = 0
                     End If
                  End With
               Next
               Rs1.Update()
               Rs1.Fields("ITMREC").Value = InsertRec + 1
            End If
         End If

         ' For ELLEVAN, CSREC always follows ITMREC, and Text140 goes to CSREC2 on PI only. Other
         ' cases store Text140 as CSREC when it is numeric, and fall back to ITMREC otherwise.
         If CaseType = "ELLEVAN" Then
            Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
            If PIQT = "PI" Then
               If Trim(Text140.Text) <> "" Then
                  Rs1.Fields("CSREC2").Value = Text140.Text
               End If
            End If
         Else
            If Trim(Text140.Text) <> "" And IsNumeric(Text140.Text) = True Then
               Rs1.Fields("CSREC").Value = CDbl(Text140.Text)
            Else
               Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
            End If
         End If
         ' Text141 goes to a different field per CaseType: SASONBR for HKS; NCMNBR for RT and
         ' ELLEVAN; and FBND for every case except HKS and RT. For RT and ELLEVAN it is also
         ' copied to Text225, which the amendment block later writes back to NCMNBR.
         If CaseType = "HKS" Then
            Rs1.Fields("SASONBR").Value = Text141.Text
         Else
            If CaseType = "RT" Then
               Rs1.Fields("BARCODENBR").Value = Text142.Text
               Text225.Text = Text141.Text
               Rs1.Fields("NCMNBR").Value = Trim(Text141.Text)
            Else
               If CaseType = "ELLEVAN" Then
                  Text225.Text = Text141.Text
                  Rs1.Fields("NCMNBR").Value = Trim(Text141.Text)
               End If
               Rs1.Fields("FBND").Value = Text141.Text
            End If
         End If
         ' NBR and OURNBR take the cleaned values written back into Text10 and Text11 above, not
         ' the raw typed text.
         Rs1.Fields("NBR").Value = Text10.Text
         Rs1.Fields("OURNBR").Value = Text11.Text
         ' CBCNBR is seeded from Text10 only on PI rows that are newly appended or inserted (ODAD,
         ' AD, IN). Amended rows keep their stored CBCNBR unless the amendment block further down
         ' overwrites it.
         If PIQT = "PI" Then
            If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
               Rs1.Fields("CBCNBR").Value = Text10.Text
            End If
         End If
         ' PINBR falls back to the item number in Text10 when Text12 is blank. On new PI rows,
         ' CODENBR follows whichever value PINBR received.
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
         ' Blank or all-space boxes are stored as an empty string rather than as the spaces.
         ' Example: Text13 holding "  " saves FCTYNBR as "".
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
         Rs1.Fields("YEA").Value = Text17.Text
         Rs1.Fields("UNIT").Value = Text19.Text
         ' Text142 goes to BARCODENBR for RT and VELNETRO and to SPMARK otherwise. The other field
         ' is cleared, so only one of the two holds Text142.
         If CaseType = "RT" Or CaseType = "VELNETRO" Then
            Rs1.Fields("BARCODENBR").Value = Text142.Text
            Rs1.Fields("SPMARK").Value = ""
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text
         Else
            Rs1.Fields("BARCODENBR").Value = ""
            Rs1.Fields("SPMARK").Value = Text142.Text
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text
         End If

         ' QTY becomes 0 when Text18 is blank or non-numeric. That 0 then feeds the amount, volume
         ' and weight deltas computed after the Update.
         If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) = True Then
            Rs1.Fields("QTY").Value = CDbl(Text18.Text)
         Else
            Rs1.Fields("QTY").Value = 0
         End If

         Rs1.Fields("CRUSD").Value = PiQtMfaRate
         ' Missing freight settings are defaulted here: PiQtMfaDlr from LocUseDolr, and PiQtMFaMea
         ' to "1". Because these are shared variables, the defaults persist for later saves.
         ' PiQtMFaMea also chooses the MEA precision further down.
         If PiQtMfaDlr = Nothing Then PiQtMfaDlr = LocUseDolr
         If PiQtMFaMea = Nothing Then PiQtMFaMea = "1"
         Rs1.Fields("CSTDLR").Value = PiQtMfaDlr
         Rs1.Fields("CFTCBM").Value = PiQtMFaMea
         Rs1.Fields("FCTY").Value = Text112.Text
         ' PICST prefers Text113 when it is numeric and non-zero, then Text114, then 0. Example:
         ' Text113 "0" and Text114 "12.5" store PICST 12.5.
         If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
            If CDbl(Text113.Text) <> 0 Then
               Rs1.Fields("PICST").Value = CDbl(Text113.Text)
            Else
               If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
                  Rs1.Fields("PICST").Value = CDbl(Text114.Text)
               Else
                  Rs1.Fields("PICST").Value = 0
               End If
            End If
         Else
            If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
               Rs1.Fields("PICST").Value = CDbl(Text114.Text)
            Else
               Rs1.Fields("PICST").Value = 0
            End If
         End If

         ' CST mirrors the PICST rule with the two boxes swapped: Text114 first, then Text113. So
         ' when only one box holds a non-zero number, both fields get that number.
         If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) = True Then
            If CDbl(Text114.Text) <> 0 Then
               Rs1.Fields("CST").Value = CDbl(Text114.Text)
            Else
               If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
                  Rs1.Fields("CST").Value = CDbl(Text113.Text)
               Else
                  Rs1.Fields("CST").Value = 0
               End If
            End If
         Else
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) = True Then
               Rs1.Fields("CST").Value = CDbl(Text113.Text)
            Else
               Rs1.Fields("CST").Value = 0
            End If
         End If
         Rs1.Fields("PPINO").Value = CSPI
         ' OPICST and OUP are written only when OPIC or OPUP are numeric. Otherwise they keep
         ' their existing value, which is 0 on a freshly added row.
         If IsNumeric(OPIC) = True Then
            Rs1.Fields("OPICST").Value = OPIC
         End If
         If IsNumeric(OPUP) = True Then
            Rs1.Fields("OUP").Value = OPUP
         End If

         ' MEA is Text117 divided by Text116 when both are positive. PiQtMFaMea "2" keeps 5
         ' decimals; any other value keeps 4. Example: 1 / 3 stores 0.33333 under "2" and 0.3333
         ' otherwise. The rounded figure is also written back to Text115.
         If PiQtMFaMea = "2" Then
            If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
               If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                  Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.00000"))
                  Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.00000")), "#0.00000")
               Else
                  ' When the division cannot be made, the typed Text115 is used, rounded the same
                  ' way. Text115 is set to "0" when it too is unusable.
                  If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                     Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                     Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "#0.00000")), "#0.00000")
                  Else
                     Rs1.Fields("MEA").Value = 0
                     Text115.Text = "0"
                  End If
               End If
            Else
               If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) = True Then
                  Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
               Else
                  Rs1.Fields("MEA").Value = 0
                  Text115.Text = "0"
               End If
            End If
         Else
            If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
               If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                  Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000"))
                  Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000")), "##0.0000")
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
         ' QNTY, PACK, NW and GW fall back to 0 when their boxes are non-numeric. The gross-weight
         ' delta further down divides GW by QNTY, but only when QNTY is above 0.
         If IsNumeric(Text116.Text) = True Then
            Rs1.Fields("QNTY").Value = CDbl(Text116.Text)
         Else
            Rs1.Fields("QNTY").Value = 0
         End If
         If IsNumeric(Text117.Text) = True Then
            Rs1.Fields("PACK").Value = CDbl(Text117.Text)
         Else
            Rs1.Fields("PACK").Value = 0
         End If
         If IsNumeric(Text118.Text) = True Then
            Rs1.Fields("NW").Value = CDbl(Text118.Text)
         Else
            Rs1.Fields("NW").Value = 0
         End If
         If IsNumeric(Text119.Text) = True Then
            Rs1.Fields("GW").Value = CDbl(Text119.Text)
         Else
            Rs1.Fields("GW").Value = 0
         End If
         ' LENGTH, WIDTH and HEIGHT are written only when their boxes are numeric. Otherwise the
         ' stored value remains, which is 0 on new rows. HEIGHT is never written for RT, and the
         ' read-back uses 0 for RT.
         If IsNumeric(Text70.Text) = True Then
            Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
         End If
         If IsNumeric(Text71.Text) = True Then
            Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
         End If
         If IsNumeric(Text72.Text) = True Then
            If CaseType = "RT" Then
            Else
               Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            End If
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
         ' The choice depends only on the first box. When Text130 is blank, all of DESP1 to DESP10
         ' copy the DES boxes Text120 to Text129, even if Text131 to Text139 hold text.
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

         ' DESC and DESE are written only for PI. The DESE fallback reads the raw boxes Text130 to
         ' Text139, not the DESP values. So when Text130 and Text210 are both blank, DESE1 stays
         ' blank while DESP1 received Text120.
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

         ' MPFT is the markup percentage, divided by 100 in every formula below. Blank or
         ' non-numeric input gives 0, which switches pricing to the typed price in Text111.
         If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) = True Then
            MPFT = CDbl(Text110.Text)
         Else
            MPFT = 0
         End If
         ' Text111 and Text113 are forced to "0", and this is visible on screen, so the CDbl calls
         ' in the pricing block can convert them.
         If IsNumeric(Text111.Text) = False Then
            Text111.Text = CStr(0)
         End If
         If IsNumeric(Text113.Text) = False Then
            Text113.Text = CStr(0)
         End If


         ' RT has two pricing paths. New or appended rows, or a zero typed price, use the first
         ' path. Amended rows recompute only when the markup has changed.
         If CaseType = "RT" Then
            If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or CDbl(Text111.Text) = 0 Then
               ' A computed price needs both a markup and a cost; otherwise the typed price is
               ' used. USD is cleared for computed prices and set to "*" for typed ones, which
               ' records where UP and QUP came from.
               If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                  Rs1.Fields("USD").Value = ""
                  ' In each formula, cost is Text113 × PiQtMfaRate divided by MRATE for UP and by
                  ' MQRAT for QUP. For MCAC "1", the price is cost × (1 + MPFT/100). Example: cost
                  ' 100 at rate 1 with MPFT 20 gives 120.
                  If MCAC = "1" Then
                     MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))
                     MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))
                  ElseIf MCAC = "2" Then
                     MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                     MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                  ElseIf MCAC = "3" Then
                     MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
                     MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
                  Else
                     MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
                     MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
                  End If
                  ' MDCI sets the stored decimals: "2" and "4" keep 2, "1" keeps 1, "0" keeps
                  ' none, and any other value keeps 3. Rounding goes through Format and back
                  ' through CDbl. Example: 126.254 becomes "126.25" and is stored as 126.25.
                  If MDCI = "2" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  ElseIf MDCI = "4" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  ElseIf MDCI = "1" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                  ElseIf MDCI = "0" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0"))
                  Else
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                  End If
               Else
                  Rs1.Fields("USD").Value = "*"
                  ' The typed price goes into QUP. UP is that price converted as Text111 × MQRAT /
                  ' MRATE. Example: Text111 10, MQRAT 7.8, MRATE 1 gives UP 78. Math.Round
                  ' defaults to rounding midpoints to even, whereas Format rounds them away from
                  ' zero.
                  If MDCI = "2" Then
                     Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 2)
                     Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT) / MRATE * 1, 2)
                  ElseIf MDCI = "4" Then
                     Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 4)
                     Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT) / MRATE * 1, 4)
                  ElseIf MDCI = "1" Then
                     Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 1)
                     Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT) / MRATE * 1, 1)
                  ElseIf MDCI = "0" Then
                     Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 0)
                     Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT) / MRATE * 1, 0)
                  Else
                     Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * 1, 3)
                     Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT) / MRATE * 1, 3)
                  End If

               End If
            Else
               ' For an RT amendment, the price is recomputed only when the markup differs from
               ' OPFT at 2 decimals. Example: OPFT 20.004 and MPFT 20 both round to 20, so the
               ' typed Text111 price is kept.
               If MPFT <> 0 And CDbl(Text113.Text) <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                  Rs1.Fields("USD").Value = ""
                  If MCAC = "1" Then
                     MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))
                     MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))
                  ElseIf MCAC = "2" Then
                     MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                     MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                  ElseIf MCAC = "3" Then
                     MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
                     MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
                  Else
                     MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
                     MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
                  End If
                  If MDCI = "2" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                     ' In this branch, only MDCI "2" order rows with SHMRK "N" also copy QUP into
                     ' UPINV, UPCBC and UPUDR here.
                     If Para = "ODAD" Or Para = "ODAM" Then
                        If SHMRK = "N" Then
                           Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                           Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                           Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))
                        End If
                     End If
                  ElseIf MDCI = "4" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  ElseIf MDCI = "1" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                  ElseIf MDCI = "0" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0"))
                  Else
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                  End If
               Else
                  Rs1.Fields("USD").Value = "*"
                  ' MQUP and MUP first receive formatted strings at the MDCI precision. The second
                  ' pass then stores them with the narrower UP/QUP decimals. Example: with MDCI
                  ' "4", Text111 1.23456 becomes "1.2346" and is stored as 1.23.
                  If MDCI = "2" Then
                     MQUP = Format(CDbl(Text111.Text) * 1, "####0.00")
                     MUP = Format(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, "####0.00")
                  ElseIf MDCI = "4" Then
                     MQUP = Format(CDbl(Text111.Text) * 1, "####0.0000")
                     MUP = Format(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, "####0.0000")
                  ElseIf MDCI = "1" Then
                     MQUP = Format(CDbl(Text111.Text) * 1, "####0.0")
                     MUP = Format(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, "####0.0")
                  ElseIf MDCI = "0" Then
                     MQUP = Format(CDbl(Text111.Text) * 1, "####0")
                     MUP = Format(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, "####0")
                  Else
                     MQUP = Format(CDbl(Text111.Text) * 1, "####0.000")
                     MUP = Format(((CDbl(Text111.Text) * MQRAT) / MRATE) * 1, "####0.000")
                  End If


                  If MDCI = "2" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  ElseIf MDCI = "4" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  ElseIf MDCI = "1" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                  ElseIf MDCI = "0" Then
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0"))
                  Else
                     Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                     Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                  End If
               End If
            End If
         Else
            ' For cases other than RT, the price is computed whenever markup and cost are both
            ' non-zero. There is no OPFT comparison and no USD flag. Order modes also copy QUP
            ' into UPINV, UPCBC and UPUDR at the same decimals.
            If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
               If MCAC = "1" Then
                  MUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))
                  MQUP = ((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))
               ElseIf MCAC = "2" Then
                  MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
                  MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * CDbl(Text115.Text))) * (1 + MINS)
               ElseIf MCAC = "3" Then
                  MUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
                  MQUP = (((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (MPFT / 100)) + MINS)
               Else
                  MUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
                  MQUP = ((((CDbl(Text113.Text) * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (MPFT / 100)) - MINS))
               End If
               If MDCI = "2" Then
                  Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                  Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                  If Para = "ODAD" Or Para = "ODAM" Then
                     Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                     Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                     Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))
                  End If
               ElseIf MDCI = "4" Then
                  ' With MDCI "4", UP keeps 2 decimals while QUP and its three order copies keep
                  ' 4.
                  Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                  Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0000"))
                  If Para = "ODAD" Or Para = "ODAM" Then
                     Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                     Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                     Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))
                  End If
               ElseIf MDCI = "1" Then
                  Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                  Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                  If Para = "ODAD" Or Para = "ODAM" Then
                     Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                     Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                     Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))
                  End If
               ElseIf MDCI = "0" Then
                  Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0"))
                  Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0"))
                  If Para = "ODAD" Or Para = "ODAM" Then
                     Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0"))
                     Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0"))
                     Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0"))
                  End If
               Else
                  Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                  Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                  If Para = "ODAD" Or Para = "ODAM" Then
                     Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                     Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                     Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))
                  End If
               End If
            Else
               ' The typed price is stored unrounded in QUP, while UP is rounded to 3 decimals.
               ' Example: Text111 12.34567 stores QUP 12.34567 and UP 12.346.
               If IsNumeric(Text111.Text) = True Then
                  MQUP = CDbl(Text111.Text)
                  MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                  Rs1.Fields("UP").Value = MUP
                  Rs1.Fields("QUP").Value = MQUP
               Else
                  Text111.Text = CStr(0)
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

         ' For PI rows with SHMRK "N", UPINV, UPCBC and UPUDR are reset to QUP with the MDCI decimals.
         ' The quotation file has no such columns, so, as everywhere else, only order modes write them.
         If PIQT = "PI" Then
            If SHMRK = "N" Then
               If MDCI = "2" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))
               ElseIf MDCI = "4" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))
               ElseIf MDCI = "1" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))
               ElseIf MDCI = "0" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0"))
               Else
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))
               End If
            End If
         Else
            ' For non-PI rows, the three order prices are reset only on newly added or inserted
            ' rows in order modes. Amendments keep the stored values.
            If (Para2 = "AD" Or Para2 = "IN") And (Para = "ODAD" Or Para = "ODAM") Then
               If MDCI = "2" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))
               ElseIf MDCI = "4" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))
               ElseIf MDCI = "1" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))
               ElseIf MDCI = "0" Then
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0"))
               Else
                  Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                  Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                  Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))
               End If
            End If
         End If
         ' Order amendments with AMDKIND "1" or "3" rewrite DESC and DESE for any PIQT, using the
         ' same fallbacks as the PI block above. They also apply any overrides typed in Text220 to
         ' Text231.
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
                        If IsNumeric(Text222.Text) = True Then
                           Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                        Else
                           Rs1.Fields("UPCBC").Value = MQUP
                        End If
                     Else
                        Rs1.Fields("UPCBC").Value = MQUP
                     End If
                     If Trim(Text223.Text) <> "" Then
                        If IsNumeric(Text223.Text) = True Then
                           Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                        Else
                           Rs1.Fields("UPINV").Value = MQUP
                        End If
                     Else
                        Rs1.Fields("UPINV").Value = MQUP
                     End If
                     If Trim(Text224.Text) <> "" Then
                        If IsNumeric(Text224.Text) = True Then
                           Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                        Else
                           Rs1.Fields("UPUDR").Value = MQUP
                        End If
                     Else
                        Rs1.Fields("UPUDR").Value = MQUP
                     End If
                  Else
                     ' Only non-blank boxes overwrite CBCNBR and CODENBR. The three prices also
                     ' need numeric input, so blank or non-numeric boxes leave the stored values,
                     ' including the QUP copies set just above.
                     If Trim(Text220.Text) <> "" Then
                        Rs1.Fields("CBCNBR").Value = Text220.Text
                     End If
                     If Trim(Text221.Text) <> "" Then
                        Rs1.Fields("CODENBR").Value = Text221.Text
                     End If
                     If Trim(Text222.Text) <> "" Then
                        If IsNumeric(Text222.Text) = True Then
                           Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                        End If
                     End If
                     If Trim(Text223.Text) <> "" Then
                        If IsNumeric(Text223.Text) = True Then
                           Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                        End If
                     End If
                     If Trim(Text224.Text) <> "" Then
                        If IsNumeric(Text224.Text) = True Then
                           Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                        End If
                     End If
                  End If

                  ' RT and ELLEVAN store Text225 as NCMNBR. The other cases read it as BRCN,
                  ' using 0 when it is blank or not numeric, and join three boxes each into BTL1
                  ' and BTL2.
                  If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                     Rs1.Fields("NCMNBR").Value = Text225.Text
                  Else
                     If Trim(Text225.Text) <> "" Then
                        If IsNumeric(Text225.Text) = True Then
                           Rs1.Fields("BRCN").Value = CDbl(Text225.Text)
                        Else
                           Rs1.Fields("BRCN").Value = 0
                        End If
                     Else
                        Rs1.Fields("BRCN").Value = 0
                     End If
                     Rs1.Fields("BTL1").Value = Text226.Text & Text227.Text & Text228.Text
                     Rs1.Fields("BTL2").Value = Text229.Text & Text230.Text & Text231.Text
                  End If
               End If
            End If
         End If
         ' This single Update commits every field set since the row was added, or since the
         ' amendment began. The read-back below therefore sees the stored, rounded values.
         Rs1.Update()
         ' Module variables are reloaded from the saved row. MQUP and MUP in particular are
         ' replaced by the rounded QUP and UP. Example: a computed 126.2537 returns as 126.25
         ' before the totals use it.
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
         ' MC and MNOW both receive the stored CST.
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
         If CaseType = "RT" Then
            HofLWH = 0
         Else
            HofLWH = Rs1.Fields("HEIGHT").Value
         End If
         LWHtype = Rs1.Fields("CMINCH").Value
         Label1101.Text = Rs1.Fields("NBR").Value
         Label1102.Text = Rs1.Fields("OURNBR").Value
         Label1103.Text = Rs1.Fields("PINBR").Value
         Label1104.Text = Rs1.Fields("FCTYNBR").Value
         ' PLUSAMT is the change in line amount. Example: new price 10 × quantity 5 against old 8
         ' × 5 gives +10, which is added to MAMT below.
         PLUSAMT = (MQUP * MQ) - (OLDUP * OLDQTY)

         ' PLUSMEA is the change in total volume, rounded to 4 decimals. When FRTCAC is "2", MEA
         ' is scaled by CftToCbmRate unless the row's CFTCBM is "2". Otherwise it is scaled by
         ' CbmToCftRate when CFTCBM is "2". The old MEA is scaled with the same rate. Example: MEA
         ' 0.5, quantity 10 against old 0.5 × 8, unscaled, gives +1.
         If FRTCAC = "2" Then
            If Rs1.Fields("CFTCBM").Value = "2" Then
               PLUSMEA = Math.Round(((MMEA * MQ) - (OLDMEA * OLDQTY)), 4)
            Else
               PLUSMEA = Math.Round(((MMEA * CftToCbmRate) * MQ) - (OLDMEA * CftToCbmRate * OLDQTY), 4)
            End If
         Else
            If Rs1.Fields("CFTCBM").Value = "2" Then
               PLUSMEA = Math.Round(((MMEA * CbmToCftRate) * MQ) - (OLDMEA * CbmToCftRate * OLDQTY), 4)
            Else
               PLUSMEA = Math.Round((MMEA * MQ) - (OLDMEA * OLDQTY), 4)
            End If
         End If
         ' Gross weight is GW per QNTY times QTY. Example: GW 20, QNTY 4, QTY 10 gives 50. Old GW
         ' 20, QNTY 4, QTY 8 gives 40, so the delta is +10. A zero new QNTY subtracts the old
         ' weight entirely, and a non-positive OLDQNTY adds the new weight with nothing removed.
         If OLDQNTY <= 0 Then
            If MPQ > 0 Then
               PLUSGW = Math.Round((MGW / MPQ) * MQ, 2)
            Else
               PLUSGW = 0
            End If
         Else
            If MPQ > 0 Then
               PLUSGW = Math.Round(((MGW / MPQ) * MQ) - (OLDGW / OLDQNTY * OLDQTY), 2)
            Else
               PLUSGW = Math.Round((-1 * (OLDGW / OLDQNTY * OLDQTY)), 2)
            End If
         End If
         MAMT = MAMT + PLUSAMT
         MMM = MMM + PLUSMEA
         MMTGW = MMTGW + PLUSGW
         ' For HKS, a quotation sets MINTGE to "N", which skips the whole integration block below.
         ' A PI goes to PiToWorkSheet instead.
         If CaseType = "HKS" Then
            If PIQT = "QT" Then
               MINTGE = "N"
            End If
         End If
         If CaseType = "HKS" Then
            If PIQT = "PI" Then
               PiToWorkSheet()
            End If
         End If
         ' Integration needs MPUMK other than "S" or "X", MINTGE other than "N", and ChkToDbs
         ' checked. TODES, TODBS and FAMD are set before PiToMdb is called.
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
                  ' When GoVer is "LOCAL", PiToFcty, PiToCstm, PiToCnty, the status updates and
                  ' the log are all skipped. When MAUT is "1", factory, customer and country
                  ' integration are skipped. A blank factory code shows a message instead of
                  ' calling PiToFcty.
                  If GoVer <> "LOCAL" Then
                     If MAUT <> "1" Then
                        If Trim(MFA) <> "" Then
                           PiToFcty()
                        Else
                           MsgBox("工廠代碼沒輸入, 此項目不會整合到工廠檔 ! 也無法詢價及下訂單 !!")
                        End If
                     End If
                  End If
                  If MAUT <> "1" Then
                     ' Customer and country integration run when at least one of PICST, factory
                     ' code or QUP is present. Otherwise a message is shown.
                     If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                        If GoVer <> "LOCAL" Then
                           ' TODES is forced to "Y" for PiToCstm, then reset from ChkToDes before
                           ' PiToCnty. The order of these assignments matters for each call.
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
                  If GoVer <> "LOCAL" Then
                     ' Status files are updated only when the quantity or the price is non-zero.
                     If MQ <> 0 Or MQUP <> 0 Then
                        ItemToQtstatu()
                        If CaseType = "HKS" Then
                           If PIQT = "PI" Then
                              If Para2 = "AM" Then
                                 ' HKS PI amendments are logged in LOGRECORD.MDB, keyed by a
                                 ' timestamp to the second. The table is opened directly on its
                                 ' INDATE index and searched for that key, and a row is added only
                                 ' when none exists. Example: two saves within the same second log
                                 ' once. RsOp10 is "Y" only while the log is open.
                                 ComputerName = My.Computer.Name
                                 INDTE = Format(Date.Now, "yyyyMMddHHmmss")
                                 AdoLogFile()
                                 Mdb10 = OperDir & "LOGRECORD.MDB;"
                                 Conn10 = New ADODB.Connection
                                 Rs10 = New ADODB.Recordset
                                 Conn10.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                 Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                 SqlString10 = "TABLE1"
                                 Rs10.Index = "INDATE"
                                 Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                                 RsOp10 = "Y"
                                 Rs10.Requery()
                                 Rs10.Index = "INDATE"
                                 Rs10.Seek(INDTE, ADODB.SeekEnum.adSeekFirstEQ)
                                 If Rs10.EOF = True Then
                                    ' This uses the same two-step add as Rs1: a blank-filled row
                                    ' is committed first, then its fields are set and committed by
                                    ' a second Update.
                                    Rs10.AddNew()
                                    For i = 0 To Rs10.Fields.Count - 1
                                       With Rs10.Fields(i)
                                          If .Type = 202 Then
                                             .Value = ""
                                          Else
                                             .Value = 0
                                          End If
                                       End With
                                    Next
                                    Rs10.Update()
                                    Rs10.Fields("INDATE").Value = INDTE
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

                              ' For HKS PI, ItemToOdstatu runs only for amendments or adds, and
                              ' only when PlaceOrder is "P" and MDLDT differs from the sentinel
                              ' date literal. Other cases call it whenever PlaceOrder is "P" or
                              ' "V".
                              If (Trim(PlaceOrder) = "P") And (MDLDT <> #1/1/1900#) Then
                                 If Para2 = "AM" Or Para2 = "AD" Then
                                    Call ItemToOdstatu()
                                 End If
                              End If
                           End If
                        Else
                           If Trim(PlaceOrder) = "P" Or Trim(PlaceOrder) = "V" Then
                              Call ItemToOdstatu()
                           End If
                        End If
                     End If
                  End If
               End If
            End If
         End If
      End If
      ' Navigation runs whether or not the save above ran. In add modes under tutor status "Y" or
      ' "X", PiQtItemTrn decides the next step. At exactly 4, controls are hidden, a message is
      ' shown, and TutorPiQtItemValue fills values. Below 4, the next add opens. Above 4, tutor
      ' filling continues.
      If (Para = "ODAD" Or Para = "QTAD") Then
         If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If PiQtItemTrn = 4 Then
               Call ControlHide()
               MsgBox("系統已經為你輸入了 3 筆資料 !! 為節省時間, 系統將會自動做後面的資料 !!" & vbCrLf & vbCrLf & "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
               Call TutorPiQtItemValue()
            Else
               If PiQtItemTrn < 4 Then
                  Call LOdrQtNbrAdd()
               Else
                  Call TutorPiQtItemValue()
               End If
            End If
         Else
            Call LOdrQtNbrAdd()
         End If
      Else
         ' In amendment modes, "AD" opens another add. "IN" is switched to "AM" in both Para2 and
         ' OperMode, so the next save amends rather than inserts again. Both of these non-add
         ' paths reset TxtNbr0 to PageBeginItem and redisplay the page.
         If Para = "ODAM" Or Para = "QTAM" Then
            If Para2 = "AD" Then
               Call LOdrQtNbrAdd()
            Else
               If Para2 = "IN" Then
                  Para2 = "AM"
                  OperMode = "AM"
                  TxtNbr0.Text = PageBeginItem
                  Call LodrQtItemShow()
               Else
                  TxtNbr0.Text = PageBeginItem
                  Call LodrQtItemShow()
               End If
            End If
         End If
      End If
    End Sub
End Class
