' Saves one line item of a quotation or proforma from the form's text boxes into the open
' recordset Rs1, then passes the saved values on to later steps. A new row is appended or inserted
' first, depending on Para and Para2. Fields are filled from the boxes with numeric fallbacks, and
' unit prices are either computed from cost and margin or taken as typed. After Update, the stored
' values are read back into ExpTableStru, the running totals MAMT, MMM and MMTGW are adjusted by
' this item's change, and the ExpOdrToHistory hand-offs run. The method ends by moving the form to
' the next entry or redisplaying the current page.
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits Form

    Public Sub LodrQtSaveItemOLD()
        ' Both work strings are emptied at every entry, whether or not the item is saved below.
        CSDO = ""
        ALLDO = ""
        ' MQUP and MUP are later used in arithmetic and compared with zero. A non-numeric value
        ' left over from an earlier item is reset to 0 here so those steps do not fail.
        If IsNumeric(ExpTableStru.MQUP) Then
            ExpTableStru.MQUP = ExpTableStru.MQUP
        Else
            ExpTableStru.MQUP = 0
        End If
        If IsNumeric(ExpTableStru.MUP) Then
            ExpTableStru.MUP = ExpTableStru.MUP
        Else
            ExpTableStru.MUP = 0
        End If

        ' Nothing is written unless both Text10 and Text11 hold non-blank text. When either is
        ' blank, the whole save and every hand-off are skipped, and control goes straight to the
        ' navigation step at the end.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            ' ChkOurnbrAscIICodeCorrect reads ExpTableStru.WCStr and leaves its result in
            ' ExpTableStru.NewStr. Each box is therefore loaded into WCStr, checked, and
            ' overwritten with NewStr, one box at a time, before the row is filled.
            ExpTableStru.WCStr = Trim(Text10.Text)
            ChkOurnbrAscIICodeCorrect()
            Text10.Text = ExpTableStru.NewStr
            ExpTableStru.WCStr = Trim(Text11.Text)
            ChkOurnbrAscIICodeCorrect()
            Text11.Text = ExpTableStru.NewStr
            ' The ODAD and QTAD modes always append a new item. The amend modes append only when
            ' Para2 is "AD", and insert at a position when Para2 is "IN". Any other Para2 edits
            ' the row Rs1 is already positioned on.
            If Para = "ODAD" Or Para = "QTAD" Then
                ' The new row is first committed with every field holding an empty string or 0.
                ' Field type 202 is ADO's adVarWChar; all other types get 0. Later assignments
                ' then edit this saved row, and the Update near the end commits them.
                Rs1.AddNew()
                For I10 As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I10).Type = 202 Then
                        Rs1.Fields(I10).Value = ""
                    Else
                        Rs1.Fields(I10).Value = 0
                    End If
                Next
                Rs1.Update()
                ' After the blank row is added, RecordCount includes it, so the new item is
                ' numbered one past the existing items. For example, with 7 items already present,
                ' the new row gets ITMREC 8.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' PiQtItemTrn counts items added in this session. The tutorial logic at the end of
                ' the method relies on it.
                PiQtItemTrn = PiQtItemTrn + 1
            Else
                If Para2 = "AD" Then
                    Rs1.AddNew()
                    For I10 As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I10).Type = 202 Then
                            Rs1.Fields(I10).Value = ""
                        Else
                            Rs1.Fields(I10).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    PiQtItemTrn = PiQtItemTrn + 1
                End If
                If Para2 = "IN" Then
                    ' Insert mode renumbers before it adds. Walking from the highest ITMREC down,
                    ' every item numbered above InsertRec moves up by one, which leaves InsertRec
                    ' + 1 free for the new row. For example, with items 1 to 5 and InsertRec 2,
                    ' items 5, 4 and 3 become 6, 5 and 4, and the new row takes 3. Going top-down
                    ' means no row is ever given a number another row still holds.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do Until Rs1.BOF
                        If Rs1.Fields("ITMREC").Value > InsertRec Then
                            Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                            Rs1.Update()
                        End If
                        Rs1.MovePrevious()
                    Loop
                    Rs1.AddNew()
                    For I10 As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I10).Type = 202 Then
                            Rs1.Fields(I10).Value = ""
                        Else
                            Rs1.Fields(I10).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    ' The inserted row takes the gap opened by the loop above. Unlike the append
                    ' paths, PiQtItemTrn is not incremented here.
                    Rs1.Fields("ITMREC").Value = InsertRec + 1
                End If
            End If
            ' CSREC mirrors ITMREC for ELLEVAN. Other cases take a numeric Text140 and fall back
            ' to ITMREC.
            If CaseType = "ELLEVAN" Then
                Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
                If ExpTableStru.PIQT = "PI" Then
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
            ' Text141 goes to SASONBR, NCMNBR or FBND depending on CaseType. For RT and ELLEVAN
            ' it is also copied into Text225, so the amend block below writes the same NCMNBR.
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
            ' CBCNBR is set only for a PI when the row is new (ODAD, AD or IN), so amending an
            ' existing PI item leaves its CBCNBR unchanged.
            Rs1.Fields("NBR").Value = Text10.Text
            Rs1.Fields("OURNBR").Value = Text11.Text
            If ExpTableStru.PIQT = "PI" Then
                If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                    Rs1.Fields("CBCNBR").Value = Text10.Text
                End If
            End If
            ' PINBR falls back to the Text10 number when Text12 is blank. For a new PI row,
            ' CODENBR follows the same choice.
            If Trim(Text12.Text) <> "" Then
                Rs1.Fields("PINBR").Value = Text12.Text
                If ExpTableStru.PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text12.Text
                    End If
                End If
            Else
                Rs1.Fields("PINBR").Value = Text10.Text
                If ExpTableStru.PIQT = "PI" Then
                    If Para = "ODAD" Or Para2 = "AD" Or Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text10.Text
                    End If
                End If
            End If
            ' The four optional text fields below are each written as either the box text or an
            ' empty string, so a blanked box clears a value stored earlier.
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
            ' YEA and UNIT are stored exactly as typed, with no trimming or check.
            Rs1.Fields("YEA").Value = Text17.Text
            Rs1.Fields("UNIT").Value = Text19.Text
            ' Text142 is routed by case type: RT stores it as BARCODENBR and clears SPMARK, while
            ' every other case stores it as SPMARK and clears BARCODENBR. SPMARKCSTM takes Text143
            ' in both branches.
            If CaseType = "RT" Then
                Rs1.Fields("BARCODENBR").Value = Text142.Text
                Rs1.Fields("SPMARK").Value = ""
                Rs1.Fields("SPMARKCSTM").Value = Text143.Text
            Else
                Rs1.Fields("BARCODENBR").Value = ""
                Rs1.Fields("SPMARK").Value = Text142.Text
                Rs1.Fields("SPMARKCSTM").Value = Text143.Text
            End If
            ' A blank or non-numeric quantity is stored as 0. That 0 then makes this item's amount
            ' and measurement contributions computed below equal zero.
            If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) Then
                Rs1.Fields("QTY").Value = CDbl(Text18.Text)
            Else
                Rs1.Fields("QTY").Value = 0
            End If
            Rs1.Fields("CRUSD").Value = ExpTableStru.PiQtMfaRate
            ' When no supplier currency or measurement type has been set, LocUseDolr and "1" are
            ' used. These defaults are also written back to ExpTableStru, so they carry over to
            ' later items.
            If ExpTableStru.PiQtMfaDlr = Nothing Then
                ExpTableStru.PiQtMfaDlr = LocUseDolr
            End If
            If ExpTableStru.PiQtMFaMea = Nothing Then
                ExpTableStru.PiQtMFaMea = "1"
            End If
            Rs1.Fields("CSTDLR").Value = ExpTableStru.PiQtMfaDlr
            Rs1.Fields("CFTCBM").Value = ExpTableStru.PiQtMFaMea
            Rs1.Fields("FCTY").Value = Text112.Text
            ' PICST prefers Text113 and CST prefers Text114, each falling back to the other box,
            ' then to 0. A zero in the preferred box counts as absent. For example, Text113 "0"
            ' and Text114 "12.5" give PICST 12.5 and CST 12.5.
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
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
            ' OPICST and OUP are written only when their source values are numeric. Otherwise the
            ' fields keep what they held, which is 0 on a freshly added row.
            Rs1.Fields("PPINO").Value = CSPI
            If IsNumeric(OPIC) Then
                Rs1.Fields("OPICST").Value = OPIC       'PI傳入欄位
            End If
            If IsNumeric(OPUP) Then
                Rs1.Fields("OUP").Value = OPUP ' PI傳入欄位 
            End If
            ' MEA is the pack value divided by the count (Text117 / Text116) when both are
            ' positive; otherwise the typed Text115 is used. Measurement type "2" keeps five
            ' decimals and any other type keeps four. For example, Text117 1.2 and Text116 6 give
            ' 0.2, shown as 0.20000 under type "2".
            If ExpTableStru.PiQtMFaMea = "2" Then
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If Text116.Text > 0 And Text117.Text > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format(Text117.Text / Text116.Text, "#0.00000"))
                        Text115.Text = Format(CDbl(Format(Text117.Text / Text116.Text, "#0.00000")), "#0.00000")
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
                    ' When either count is non-numeric, Text115 is stored rounded but the box
                    ' itself is not reformatted. The box is set to "0" only when it is unusable.
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "#0.00000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            Else
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If Text116.Text > 0 And Text117.Text > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format(Text117.Text / Text116.Text, "##0.0000"))
                        Text115.Text = Format(CDbl(Format(Text117.Text / Text116.Text, "##0.0000")), "##0.0000")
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
            ' Counts and weights fall back to 0. The three dimensions below are written only when
            ' numeric, so a non-numeric dimension keeps its stored value.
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
            ' The second description block copies the first block (Text120 to Text129) when its
            ' first line, Text130, is blank, so DESP is never left empty while DES has text.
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
            ' Only a PI stores the DESC and DESE blocks. DESC falls back to the DES boxes. DESE
            ' falls back to the raw Text130 to Text139 boxes, not to what DESP received, so if
            ' Text130 was blank DESE also ends up blank.
            If ExpTableStru.PIQT = "PI" Then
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
            ' MPFT is the margin percentage used in the price formulas. A blank or non-numeric
            ' Text110 gives 0, and a zero margin sends every branch below to the typed-price path.
            If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) Then
                ExpTableStru.MPFT = CDbl(Text110.Text)
            Else
                ExpTableStru.MPFT = 0
            End If
            ' Text111 and Text113 are forced to "0" when non-numeric, because the branches below
            ' compare them with 0 and multiply them directly.
            If IsNumeric(Text111.Text) = False Then
                Text111.Text = 0
            End If
            If IsNumeric(Text113.Text) = False Then
                Text113.Text = 0
            End If
            ' The RT case on an add, or when the typed price Text111 is 0, prices from cost
            ' whenever both margin and cost Text113 are non-zero. Otherwise it takes the typed
            ' price and flags USD with "*".
            If CaseType = "RT" Then
                If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or Text111.Text = 0 Then            'QTAD, ODAD, 空白
                    ' The four MCAC modes compute the price from cost × PiQtMfaRate divided by
                    ' MRATE (for MUP) or MQRAT (for MQUP). With cost 100, PiQtMfaRate 32, MRATE
                    ' 32, MPFT 10, PiQtUseMfrt 5, Text115 2 and MINS 0.01: mode 1 gives 100 × 1.1
                    ' = 110; mode 2 gives (110 + 10) × 1.01 = 121.2; mode 3 gives (100 + 10) ×
                    ' 1.11 = 122.1; any other value gives 110 / 0.89 ≈ 123.60.
                    If ExpTableStru.MPFT <> 0 And Text113.Text <> 0 Then
                        Rs1.Fields("USD").Value = ""
                        If ExpTableStru.MCAC = "1" Then
                            ExpTableStru.MUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100))
                            ExpTableStru.MQUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100))
                        Else
                            If ExpTableStru.MCAC = "2" Then
                                ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                                ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                            Else
                                If ExpTableStru.MCAC = "3" Then
                                    ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                                    ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                                Else
                                    ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                                    ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                                End If
                            End If
                        End If
                        ' MDCI sets the decimal count: "2" keeps 2, "4" keeps 4, "1" keeps 1, "0"
                        ' keeps 0, and anything else keeps 3. Each value is formatted to that many
                        ' places and converted back to a number. The invoice, CBC and order price
                        ' fields are filled from QUP only in the order modes ODAD and ODAM.
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            End If
                        ElseIf ExpTableStru.MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            End If
                        ElseIf ExpTableStru.MDCI = "1" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            End If
                        Else
                            If ExpTableStru.MDCI = "0" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                End If
                            Else
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                End If
                            End If
                        End If
                    Else
                        ' The typed Text111 becomes QUP directly, while UP is converted by MQRAT /
                        ' MRATE. For example, Text111 3.5, MQRAT 30 and MRATE 32 give UP 3.28125,
                        ' stored as 3.28 when MDCI is "2". MQUP and MUP are then reread from the
                        ' fields so the rounding below starts from these values.
                        Rs1.Fields("USD").Value = "*"
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 2)
                            Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 2)
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 4)
                                Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 4)
                            Else
                                If ExpTableStru.MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 1)
                                    Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 1)
                                Else
                                    If ExpTableStru.MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 0)
                                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 3)
                                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 3)
                                    End If
                                End If
                            End If
                        End If
                        ExpTableStru.MQUP = Rs1.Fields("QUP").Value
                        ExpTableStru.MUP = Rs1.Fields("UP").Value
                    End If
                    ' Both RT add branches reach this step, and UP and QUP are rounded once more
                    ' to the MDCI precision from MUP and MQUP. The invoice, CBC and order price
                    ' fields are not touched here.
                    If ExpTableStru.MDCI = "2" Then
                        Rs1.Fields("UP").Value = CDbl(Format(ExpTableStru.MUP, "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(ExpTableStru.MQUP, "####0.00"))
                    Else
                        If ExpTableStru.MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(ExpTableStru.MUP, "####0.0000"))
                            Rs1.Fields("QUP").Value = CDbl(Format(ExpTableStru.MQUP, "####0.0000"))
                        Else
                            If ExpTableStru.MDCI = "1" Then
                                Rs1.Fields("UP").Value = CDbl(Format(ExpTableStru.MUP, "####0.0"))
                                Rs1.Fields("QUP").Value = CDbl(Format(ExpTableStru.MQUP, "####0.0"))
                            Else
                                If ExpTableStru.MDCI = "0" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(ExpTableStru.MUP, "####0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(ExpTableStru.MQUP, "####0"))
                                Else
                                    Rs1.Fields("UP").Value = CDbl(Format(ExpTableStru.MUP, "####0.000"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(ExpTableStru.MQUP, "####0.000"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' When an existing RT item is edited with a non-zero typed price, the price is
                    ' recomputed only if the margin changed. MPFT and OPFT are compared at two
                    ' decimals, so 10.004 against 10.001 counts as unchanged and the typed price
                    ' is kept.
                    If ExpTableStru.MPFT <> 0 And Text113.Text <> 0 And Math.Round(ExpTableStru.MPFT, 2) <> Math.Round(ExpTableStru.OPFT, 2) Then
                        Rs1.Fields("USD").Value = ""
                        If ExpTableStru.MCAC = "1" Then
                            ExpTableStru.MUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100))
                            ExpTableStru.MQUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100))
                        Else
                            If ExpTableStru.MCAC = "2" Then
                                ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                                ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                            Else
                                If ExpTableStru.MCAC = "3" Then
                                    ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                                    ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                                Else
                                    ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                                    ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                                End If
                            End If
                        End If
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            End If
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                End If
                            Else
                                If ExpTableStru.MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    End If
                                Else
                                    If ExpTableStru.MDCI = "0" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        If Para = "ODAD" Or Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        End If
                                    Else
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        If Para = "ODAD" Or Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Else
                        Rs1.Fields("USD").Value = "*"
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 2)
                            Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 2)
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 4)
                                Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 4)
                            Else
                                If ExpTableStru.MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 1)
                                    Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 1)
                                Else
                                    If ExpTableStru.MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 0)
                                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 3)
                                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * ExpTableStru.MQRAT / ExpTableStru.MRATE * 1, 3)
                                    End If
                                End If
                            End If
                        End If
                        ExpTableStru.MQUP = Rs1.Fields("QUP").Value
                        ExpTableStru.MUP = Rs1.Fields("UP").Value
                    End If
                End If
            Else
                'sp not rt.
                If ExpTableStru.MPFT <> 0 And Text113.Text <> 0 Then
                    If ExpTableStru.MCAC = "1" Then
                        ExpTableStru.MUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100))
                        ExpTableStru.MQUP = Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100))
                    Else
                        If ExpTableStru.MCAC = "2" Then
                            ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                            ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT * (1 + (ExpTableStru.MPFT / 100)) + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + ExpTableStru.MINS)
                        Else
                            If ExpTableStru.MCAC = "3" Then
                                ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                                ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) * (1 + (ExpTableStru.MPFT / 100) + ExpTableStru.MINS)
                            Else
                                ExpTableStru.MUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MRATE + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                                ExpTableStru.MQUP = (Text113.Text * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT + (ExpTableStru.PiQtUseMfrt * Text115.Text)) / (1 - (ExpTableStru.MPFT / 100) - ExpTableStru.MINS)
                            End If
                        End If
                    End If
                    ' QUP and, in the order modes, the three order price fields take the MDCI
                    ' decimal count. The mapping is the same as in the RT branches.
                    If ExpTableStru.MDCI = "2" Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        End If
                    Else
                        If ExpTableStru.MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            If Para = "ODAD" Or Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            End If
                        Else
                            If ExpTableStru.MDCI = "1" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                If Para = "ODAD" Or Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                End If
                            Else
                                If ExpTableStru.MDCI = "0" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    End If
                                Else
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    If Para = "ODAD" Or Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Without margin or cost, the non-RT path stores the typed price unrounded in
                    ' QUP and rounded to three decimals in UP, with no rate conversion. For
                    ' example, 3.14159 gives QUP 3.14159 and UP 3.142. A non-numeric entry is
                    ' reset to 0 first.
                    If IsNumeric(Text111.Text) Then
                        ExpTableStru.MQUP = CDbl(Text111.Text)
                        ExpTableStru.MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                        Rs1.Fields("UP").Value = ExpTableStru.MUP
                        Rs1.Fields("QUP").Value = ExpTableStru.MQUP
                    Else
                        Text111.Text = 0
                        ExpTableStru.MQUP = CDbl(Text111.Text)
                        ExpTableStru.MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                        Rs1.Fields("UP").Value = ExpTableStru.MUP
                        Rs1.Fields("QUP").Value = ExpTableStru.MQUP
                    End If
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = ExpTableStru.MQUP
                        Rs1.Fields("UPCBC").Value = ExpTableStru.MQUP
                        Rs1.Fields("UPUDR").Value = ExpTableStru.MQUP
                    End If
                End If
            End If
            ' A PI whose SHMRK is "N" refreshes the invoice, CBC and order prices from MQUP at
            ' MDCI precision on every save. Any other SHMRK refreshes them only when a row was
            ' added or inserted.
            If ExpTableStru.PIQT = "PI" Then
                If ExpTableStru.SHMRK = "N" Then
                    If ExpTableStru.MDCI = "2" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                    Else
                        If ExpTableStru.MDCI = "4" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                        Else
                            If ExpTableStru.MDCI = "1" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                            Else
                                If ExpTableStru.MDCI = "0" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                Else
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                End If
                            End If
                        End If
                    End If
                Else
                    If Para2 = "AD" Or Para2 = "IN" Then
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Else
                                If ExpTableStru.MDCI = "1" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Else
                                    If ExpTableStru.MDCI = "0" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Else
                                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Amending an order item with AMDKIND "1" or "3" rewrites the DESC and DESE blocks. It
            ' also applies the separate CBC and code numbers, the invoice, CBC and order prices,
            ' and the extra fields from Text220 to Text231.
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
                                    Rs1.Fields("UPCBC").Value = ExpTableStru.MQUP
                                End If
                            Else
                                Rs1.Fields("UPCBC").Value = ExpTableStru.MQUP
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                Else
                                    Rs1.Fields("UPINV").Value = ExpTableStru.MQUP
                                End If
                            Else
                                Rs1.Fields("UPINV").Value = ExpTableStru.MQUP
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                Else
                                    Rs1.Fields("UPUDR").Value = ExpTableStru.MQUP
                                End If
                            Else
                                Rs1.Fields("UPUDR").Value = ExpTableStru.MQUP
                            End If
                        Else
                            ' Each override here is applied only when its box is non-blank, and
                            ' the prices also only when numeric. A blank or invalid box leaves the
                            ' value written earlier in this save.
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
                        If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                            Rs1.Fields("NCMNBR").Value = Text225.Text
                        Else
                            ' Outside RT and ELLEVAN, a blank or non-numeric Text225 stores BRCN
                            ' as 0. BTL1 and BTL2 each join three boxes with no separator.
                            If Trim(Text225.Text) <> "" Then
                                If IsNumeric(Text225.Text) Then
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
            ' This single Update commits every field assignment made since the blank row was added
            ' or the current row was positioned.
            Rs1.Update()
            ' The stored values are read back into ExpTableStru so it holds the values as saved,
            ' including the rounded prices. Later steps in this method read MQ, MQUP, MMEA, MGW,
            ' MPQ, MFA and MPIC from here.
            ExpTableStru.MNBR = Rs1.Fields("NBR").Value
            ExpTableStru.MON = Rs1.Fields("OURNBR").Value
            ExpTableStru.FNBR = Rs1.Fields("FCTYNBR").Value
            ExpTableStru.PIN = Rs1.Fields("PINBR").Value
            ExpTableStru.MBND = Rs1.Fields("BRAND").Value
            ExpTableStru.MDLA = Rs1.Fields("MODELA").Value
            ExpTableStru.MDLB = Rs1.Fields("MODELB").Value
            ExpTableStru.MYE = Rs1.Fields("YEA").Value
            ExpTableStru.MDS1 = Rs1.Fields("DES1").Value
            ExpTableStru.MDS2 = Rs1.Fields("DES2").Value
            ExpTableStru.MDS3 = Rs1.Fields("DES3").Value
            ExpTableStru.MDS4 = Rs1.Fields("DES4").Value
            ExpTableStru.MDS5 = Rs1.Fields("DES5").Value
            ExpTableStru.MDS6 = Rs1.Fields("DES6").Value
            ExpTableStru.MDS7 = Rs1.Fields("DES7").Value
            ExpTableStru.MDS8 = Rs1.Fields("DES8").Value
            ExpTableStru.MDS9 = Rs1.Fields("DES9").Value
            ExpTableStru.MDS10 = Rs1.Fields("DES10").Value
            ExpTableStru.MDP1 = Rs1.Fields("DESP1").Value
            ExpTableStru.MDP2 = Rs1.Fields("DESP2").Value
            ExpTableStru.MDP3 = Rs1.Fields("DESP3").Value
            ExpTableStru.MDP4 = Rs1.Fields("DESP4").Value
            ExpTableStru.MDP5 = Rs1.Fields("DESP5").Value
            ExpTableStru.MDP6 = Rs1.Fields("DESP6").Value
            ExpTableStru.MDP7 = Rs1.Fields("DESP7").Value
            ExpTableStru.MDP8 = Rs1.Fields("DESP8").Value
            ExpTableStru.MDP9 = Rs1.Fields("DESP9").Value
            ExpTableStru.MDP10 = Rs1.Fields("DESP10").Value
            If ExpTableStru.PIQT = "PI" Then
                ExpTableStru.MDC1 = Rs1.Fields("DESC1").Value
                ExpTableStru.MDC2 = Rs1.Fields("DESC2").Value
                ExpTableStru.MDC3 = Rs1.Fields("DESC3").Value
                ExpTableStru.MDC4 = Rs1.Fields("DESC4").Value
                ExpTableStru.MDC5 = Rs1.Fields("DESC5").Value
                ExpTableStru.MDC6 = Rs1.Fields("DESC6").Value
                ExpTableStru.MDC7 = Rs1.Fields("DESC7").Value
                ExpTableStru.MDC8 = Rs1.Fields("DESC8").Value
                ExpTableStru.MDC9 = Rs1.Fields("DESC9").Value
                ExpTableStru.MDC10 = Rs1.Fields("DESC10").Value
                ExpTableStru.MDE1 = Rs1.Fields("DESE1").Value
                ExpTableStru.MDE2 = Rs1.Fields("DESE2").Value
                ExpTableStru.MDE3 = Rs1.Fields("DESE3").Value
                ExpTableStru.MDE4 = Rs1.Fields("DESE4").Value
                ExpTableStru.MDE5 = Rs1.Fields("DESE5").Value
                ExpTableStru.MDE6 = Rs1.Fields("DESE6").Value
                ExpTableStru.MDE7 = Rs1.Fields("DESE7").Value
                ExpTableStru.MDE8 = Rs1.Fields("DESE8").Value
                ExpTableStru.MDE9 = Rs1.Fields("DESE9").Value
                ExpTableStru.MDE10 = Rs1.Fields("DESE10").Value
            End If
            ExpTableStru.MQ = Rs1.Fields("QTY").Value
            ExpTableStru.MU = Rs1.Fields("UNIT").Value
            ExpTableStru.MQUP = Rs1.Fields("QUP").Value
            ExpTableStru.MUP = Rs1.Fields("UP").Value
            ExpTableStru.MFA = Rs1.Fields("FCTY").Value
            ExpTableStru.MC = Rs1.Fields("CST").Value
            ExpTableStru.MNOW = Rs1.Fields("CST").Value
            ExpTableStru.MPIC = Rs1.Fields("PICST").Value
            ExpTableStru.MMEA = Rs1.Fields("MEA").Value
            ExpTableStru.MPQ = Rs1.Fields("QNTY").Value
            ExpTableStru.MCFT = Rs1.Fields("PACK").Value
            ExpTableStru.MNW = Rs1.Fields("NW").Value
            ExpTableStru.MGW = Rs1.Fields("GW").Value
            ExpTableStru.MSASONB = Rs1.Fields("SASONBR").Value
            ExpTableStru.MBARCODENB = Rs1.Fields("BARCODENBR").Value
            ExpTableStru.MNCMNBR = Rs1.Fields("NCMNBR").Value
            ExpTableStru.SPMRK42 = Rs1.Fields("SPMARK").Value
            ExpTableStru.SPMRK43 = Rs1.Fields("SPMARKCSTM").Value
            ExpTableStru.LofLWH = Rs1.Fields("LENGTH").Value
            ExpTableStru.WofLWH = Rs1.Fields("WIDTH").Value
            ExpTableStru.HofLWH = Rs1.Fields("HEIGHT").Value
            ExpTableStru.LWHtype = Rs1.Fields("CMINCH").Value
            ' The four labels show the saved item's numbers as stored in the record.
            Label1101.Text = Rs1.Fields("NBR").Value
            Label1102.Text = Rs1.Fields("OURNBR").Value
            Label1103.Text = Rs1.Fields("PINBR").Value
            Label1104.Text = Rs1.Fields("FCTYNBR").Value
            ' Each running total changes by the difference between this item's new contribution
            ' and its old one, using the OLD* values held by the form. For example, QUP 3.28 with
            ' QTY 100 against an old 3.00 × 100 adds 28 to MAMT.
            PLUSAMT = ExpTableStru.MQUP * ExpTableStru.MQ - (OLDUP * OLDQTY)
            ' The measurement total is kept in one unit, chosen by FRTCAC. An item recorded in the
            ' other unit (CFTCBM) is converted with CftToCbmRate or CbmToCftRate. Both the new and
            ' the old measurement are multiplied by the same rate.
            If ExpTableStru.FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round(ExpTableStru.MMEA * ExpTableStru.MQ - (OLDMEA * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round(ExpTableStru.MMEA * ExpTableStru.CftToCbmRate * ExpTableStru.MQ - (OLDMEA * ExpTableStru.CftToCbmRate * OLDQTY), 4)
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    PLUSMEA = Math.Round(ExpTableStru.MMEA * ExpTableStru.CbmToCftRate * ExpTableStru.MQ - (OLDMEA * ExpTableStru.CbmToCftRate * OLDQTY), 4)
                Else
                    PLUSMEA = Math.Round(ExpTableStru.MMEA * ExpTableStru.MQ - (OLDMEA * OLDQTY), 4)
                End If
            End If
            ' Gross weight is prorated per counted pack: GW / QNTY × QTY. With GW 12, QNTY 6 and
            ' QTY 100 the item counts as 200; an old item with the same GW and QNTY and QTY 90
            ' counted 180, so 20 is added. A zero or negative old count drops the old term, and a
            ' zero new count leaves only the removal of the old term, which avoids dividing by
            ' zero.
            If OLDQNTY <= 0 Then
                If ExpTableStru.MPQ > 0 Then
                    PLUSGW = Math.Round((ExpTableStru.MGW / ExpTableStru.MPQ) * ExpTableStru.MQ, 2)
                Else
                    PLUSGW = 0
                End If
            Else
                If ExpTableStru.MPQ > 0 Then
                    PLUSGW = Math.Round((ExpTableStru.MGW / ExpTableStru.MPQ) * ExpTableStru.MQ - ((OLDGW / OLDQNTY) * OLDQTY), 2)
                Else
                    PLUSGW = Math.Round(-((OLDGW / OLDQNTY) * OLDQTY), 2)
                End If
            End If
            MAMT = MAMT + PLUSAMT
            MMM = MMM + PLUSMEA
            MMTGW = MMTGW + PLUSGW
            ' A JALTAZO quotation sets MINTGE "N", which keeps the item out of every hand-off
            ' below.
            If CaseType = "JALTAZO" Then
                If ExpTableStru.PIQT = "QT" Then
                    MINTGE = "N"
                End If
            End If
            ' PiToWorkSheet runs for every saved JALTAZO PI item before, and apart from, the
            ' checks below.
            If CaseType = "JALTAZO" Then
                If ExpTableStru.PIQT = "PI" Then
                    PiToWorkSheet()
                End If
            End If
            ' The history hand-offs run only when MPUMK is neither "S" nor "X", MINTGE is not "N",
            ' and ChkToDbs is ticked.
            If ExpTableStru.MPUMK <> "S" And ExpTableStru.MPUMK <> "X" Then
                If MINTGE <> "N" Then
                    If ChkToDbs.Checked = True Then
                        If ChkToDes.Checked = True Then
                            ' TODES follows ChkToDes for PiToMdb, and FAMD is set to "Y" before
                            ' the call.
                            ExpTableStru.TODES = "Y"
                        Else
                            ExpTableStru.TODES = "N"
                        End If
                        ExpTableStru.TODBS = "Y"
                        ExpOdrToHistory.FAMD = "Y"
                        ExpOdrToHistory.PiToMdb()
                        ' The factory, customer, country and status hand-offs are skipped when
                        ' GoVer is "LOCAL". The factory, customer and country ones are also
                        ' skipped when MAUT is "1".
                        If GoVer <> "LOCAL" Then
                            If MAUT <> "1" Then
                                ' Without a factory code, PiToFcty is not called and a message box
                                ' is shown instead.
                                If Trim(ExpTableStru.MFA) <> "" Then
                                    ExpOdrToHistory.PiToFcty()
                                Else
                                    MsgBox("工廠代碼沒輸入, 此項目不會整合到工廠檔 ! 也無法詢價及下訂單 !!")
                                End If
                            End If
                        End If

                        If MAUT <> "1" Then
                            ' Customer and country records are passed on only when at least one of
                            ' factory cost, factory code or price is set. Otherwise a message box
                            ' is shown.
                            If ExpTableStru.MPIC <> 0 Or Trim(ExpTableStru.MFA) <> "" Or ExpTableStru.MQUP <> 0 Then
                                If GoVer <> "LOCAL" Then
                                    ' PiToCstm always runs with TODES "Y". TODES is then reset
                                    ' from ChkToDes before PiToCnty, so the country hand-off
                                    ' follows the checkbox, and this order of steps must be kept.
                                    ExpTableStru.TODES = "Y"
                                    ExpOdrToHistory.PiToCstm()
                                    If ChkToDes.Checked = True Then
                                        ExpTableStru.TODES = "Y"
                                    Else
                                        ExpTableStru.TODES = "N"
                                    End If
                                    ExpOdrToHistory.PiToCnty()
                                End If
                            Else
                                MsgBox("工廠代碼, 數量, 報價 都沒輸入, 此項目不會整合到客戶檔, 國家檔 !!")
                            End If
                        End If
                        If GoVer <> "LOCAL" Then
                            ' Quotation status is written only for an item with a non-zero
                            ' quantity or price.
                            If ExpTableStru.MQ <> 0 Or ExpTableStru.MQUP <> 0 Then
                                ExpOdrToHistory.ItemToQtstatu()
                                If CaseType = "JALTAZO" Then
                                    If ExpTableStru.PIQT = "PI" Then
                                        ' Amending a JALTAZO PI writes one row to TABLE1 in
                                        ' LOGRECORD.MDB, keyed by INDATE stamped to the second. If
                                        ' a row for that second already exists, no new row is
                                        ' added.
                                        If Para2 = "AM" Then
                                            ' The log key is the machine name together with the
                                            ' current time formatted to the second.
                                            ComputerName = My.Computer.Name
                                            INDTE = Format(Date.Now, "yyyyMMddHHmmss")
                                            AdoLogFile()
                                            Mdb10 = OperDir & "LOGRECORD.MDB;"
                                            Conn10 = New ADODB.ConnectionClass
                                            Rs10 = New ADODB.RecordsetClass
                                            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                            ' Seek needs a server-side cursor opened directly on
                                            ' the table with an index set, which is why the open
                                            ' uses adCmdTableDirect and the INDATE index. RsOp10
                                            ' marks the log recordset as open until it is closed
                                            ' below.
                                            Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                            SqlString10 = "TABLE1"
                                            Rs10.Index = "INDATE"
                                            Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                                            RsOp10 = "Y"
                                            Rs10.Requery()
                                            Rs10.Index = "INDATE"
                                            Rs10.Seek(INDTE, SeekEnum.adSeekFirstEQ)
                                            If Rs10.EOF = True Then
                                                ' As with Rs1, the new log row is committed with
                                                ' empty or zero fields first, then filled and
                                                ' updated again.
                                                Rs10.AddNew()
                                                For I10 As Integer = 0 To Rs10.Fields.Count - 1
                                                    If Rs10.Fields(I10).Type = 202 Then
                                                        Rs10.Fields(I10).Value = ""
                                                    Else
                                                        Rs10.Fields(I10).Value = 0
                                                    End If
                                                Next
                                                Rs10.Update()
                                                Rs10.Fields("INDATE").Value = INDTE
                                                Rs10.Fields("HOSTNAME").Value = ComputerName
                                                Rs10.Fields("PROCEDURE").Value = "PI 修改第 " & Rs1.Fields("ITMREC").Value & " 筆 ! 下單日 " & ExpTableStru.MDLDT
                                                Rs10.Fields("PINUMBER").Value = ExpTableStru.PINO
                                                Rs10.Fields("PUMRK").Value = PlaceOrder
                                                Rs10.Update()
                                            End If
                                            Rs10.Close()
                                            Conn10.Close()
                                            RsOp10 = "N"
                                        End If
                                        ' For a JALTAZO PI, order status is written only when
                                        ' PlaceOrder is "P", MDLDT differs from the date it is
                                        ' compared with here, and the item was amended or added.
                                        If Trim(PlaceOrder) = "P" And ExpTableStru.MDLDT <> #12/30/1899# Then
                                            If Para2 = "AM" Or Para2 = "AD" Then
                                                ExpOdrToHistory.ItemToOdstatu()
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Outside JALTAZO PI, order status follows PlaceOrder "P" or
                                    ' "V" alone.
                                    If Trim(PlaceOrder) = "P" Or Trim(PlaceOrder) = "V" Then
                                        ExpOdrToHistory.ItemToOdstatu()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' In the add modes, the tutorial counts items added: the fourth one hides the controls,
        ' shows a message and fills the item values automatically. Items after the fourth are also
        ' filled automatically, while items before it go on to a normal new entry. Outside the
        ' tutorial, the form always moves to a new entry.
        If Para = "ODAD" Or Para = "QTAD" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If PiQtItemTrn = 4 Then
                    ControlHide()
                    MsgBox("系統已經為你輸入了 3 筆資料 !! 為節省時間, 系統將會自動做後面的資料 !!" & vbCrLf & vbCrLf & "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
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
            ' In the amend modes, an add goes to the next new entry. An insert switches the form
            ' back to amend mode and redisplays the page from PageBeginItem, so the renumbered
            ' items show. Any other edit simply redisplays the page.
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
