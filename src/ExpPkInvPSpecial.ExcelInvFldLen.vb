' Picks the largest font size at which every column of an item listing fits a fixed total width.
' It measures each row of Rs4 with g.MeasureString and keeps the widest value per column in
' FldLen1 through FldLen9. The outer loop starts at size 11 and lowers FONTSZ by one point after
' each failed pass, remeasuring every row each time, then splits the spare width into the
' per-column share EaMLen. Along the way it writes back into Rs4: ITMREC is renumbered in row
' order, and OTL1 gets an order banner on the first row of each PINO (outside ST and RT, also on
' each batch change). Afterwards the BTL1 text is sized on its own, lowering FONTSZ2 in half
' points with a bold font.
Imports ADODB
Imports System.IO
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Rs4 open and updatable and g ready for measuring. The method moves Rs4's cursor and
    ''' leaves it at EOF, since both row loops run until EOF. Results stay in form fields such as
    ''' FldLen1 to FldLen9, EaMLen, TAMT, BndLin, MQUP, FONTSZ and FONTSZ2.
    ''' </summary>
    Sub ExcelInvFldLen()
        ' Both sizes restart at 11 on every call, so a reduction from an earlier call is not
        ' carried over. FONTSZ2 changes only in the BTL1 step after the main loop.
        FONTSZ = 11
        FONTSZ2 = 11
        ' DifLen starts at 0 so that the sizing loop runs at least once.
        DifLen = 0
        ' Each pass rebuilds every column width at the current FONTSZ. The loop ends on the first
        ' pass whose spare width DifLen is 15 or more with each share EaMLen at least 20. FONTSZ has
        ' no lower bound here, and a size of 0 or less makes the Font constructor throw.
        While DifLen < 15
            ' A new Font is built for each pass so that every measurement in the pass uses the
            ' current FONTSZ. This font has the regular style, unlike the bold font used in the
            ' final BTL1 step.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            'Reduce Font
            BTL1WIDTH = 0
            ' Every maximum is cleared at the start of a pass. Otherwise a width measured at the
            ' larger size from the previous pass would remain the maximum and the smaller size
            ' could never pass the test.
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            ' TAMT is rebuilt from zero on each pass, so after the loop it holds the total of the
            ' last pass only, not a sum over several passes.
            TAMT = 0
            PIRECNO = 1
            ' Sets the row order. Non-ST uses FCTYPINO when OptKind1 is set and PINOSRCN
            ' otherwise. ST requeries first and orders by ITMREC, so the renumbering below keeps
            ' ST's stored order and closes the gaps. For example, stored values 3, 7 and 8 become
            ' 1, 2 and 3.
            If Rs4.RecordCount > 0 Then
                If CaseType <> "ST" Then
                    If OptKind1.Checked = True Then
                        Rs4.Index = "FCTYPINO"
                    Else
                        Rs4.Index = "PINOSRCN"
                    End If
                Else
                    Rs4.Requery()
                    Rs4.Index = "ITMREC"
                End If

                Rs4.MoveFirst()
                Do While Not Rs4.EOF
                    ' Each row gets the next number and is saved with Update before the cursor
                    ' moves on.
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Rs4.Update()
                    Rs4.MoveNext()
                    PIRECNO = PIRECNO + 1
                Loop
                Rs4.MoveFirst()
                ' OPINO holds the order number of the current group. The first row's banner is
                ' written here because the change check at the end of the row loop only looks at
                ' the row after a move.
                OPINO = Rs4.Fields("PINO").Value
                If CaseType <> "RT" Then
                    ' OrElse skips the = 0 comparison when BATCH is null, so both null and 0 give
                    ' the plain banner.
                    If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                    Else
                        ' Example: PINO 4501 with PKNO 7 and BATCH 2 gives ">> ORDER [PEDIDO] NO.
                        ' 4501 [7(2)] <<".
                        Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & OPINO & " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ")] <<"
                    End If
                    Rs4.Update()
                    ' The cursor goes back to the first row after the banner is saved, so the row
                    ' loop below starts from there.
                    Rs4.MoveFirst()
                Else
                    ' RT always gets the short banner, with no batch details.
                    Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & OPINO & " <<"
                    Rs4.Update()
                    Rs4.MoveFirst()
                End If
            End If
            ' The counter is reset so that the optional ITMREC rewrite inside the row loop numbers
            ' again from 1.
            PIRECNO = 1
            While Not Rs4.EOF
                ' InvUnit runs for each row before any measuring is done on that row.
                InvUnit()
                ' BTL1 widths feed only the BTL1 check after the loop. They are not part of
                ' TtlWidth and do not affect FONTSZ.
                If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                    BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15
                Else
                    BTLLEN = 0
                End If
                If BTLLEN > BTL1WIDTH Then
                    BTL1WIDTH = BTLLEN
                End If
                ' For ELLEVAN with MCSTM R001, the first column prints "(SRCN)" followed by
                ' CSREC2. Otherwise it prints the line number with a dot, as in "12.".
                If CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
                    ' The widths of both pieces are added because they share the first column.
                    Text61.Text = g.MeasureString("(" & Rs4.Fields("SRCN").Value & ")", XFont).Width * 15 + g.MeasureString(Rs4.Fields("CSREC2").Value & "", XFont).Width * 15
                Else
                    If OptIndex1.Checked = True Then
                        Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    Else
                        Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    End If
                End If
                ' Text61 through Text611 hold measured widths as text, and CDbl reads each value
                ' back for the maximum test. As a result, each FldLen ends up as the widest value
                ' over all rows.
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If

                ' With OptNbr21 the number column gets no width, since FldLen2 is zeroed on every
                ' row. Column 3 gets a width only for RT with OptRmk0, where it takes CCDE.
                If OptNbr21.Checked = True Then
                    ' Optnbr21 is optNbr.Caption = "ANO TAIWAN"
                    FldLen2 = 0
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                ' OptNbr0 through OptNbr5 each measure one number field into column 2. Column 3
                ' gets the CCDE width only for RT with OptRmk0, and is otherwise forced back to 0
                ' on every row.
                If OptNbr0.Checked = True Then
                    If PRTFORM = "SKINVSP" Then
                        ' SKINVSP measures SASONBR in place of CODENBR.
                        Text62.Text = g.MeasureString(Rs4.Fields("SASONBR").Value, XFont).Width * 15
                    Else
                        Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    End If
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr1.Checked = True Then
                    ' Optnbr 1 : Eng's number
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' Optnbr2.Caption = "POSNO/CODE NO.  -  ORIGIN NO."
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                If OptNbr4.Checked = True Then
                    ' OptNbr4.caption = "FACTORY NO. - ITEM NO."
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                If OptNbr5.Checked = True Then
                    ' Optnbr5.Caption  "ADS NO." , PINBR
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr6.Caption = "AMT IN WORDS"
                If OptNbr6.Checked = True Then
                    ' OptNbr6 through OptNbr20 each fill two columns, the first field into FldLen2
                    ' and the second into FldLen3, with no RT condition. When none of OptNbr21 and
                    ' OptNbr0 to OptNbr5 is set, the spare width below is split seven ways instead
                    ' of six.
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNbr7.Caption = "AMT IN NUMBER"
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNbr8.Caption = "FACTORY NO."
                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNbr9 : PINBR & CODE NO."
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr10 : "ENG NO." & ACT NO.
                If OptNbr10.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr11 : "ENG NO." & DEPT NO.
                If OptNbr11.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr12 : "ENG NO." & FACTORY NO.
                If OptNbr12.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr13 : "ENG & ADS
                If OptNbr13.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr14 : "number & dept
                If OptNbr14.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' Optnbr15 : Fctynbr & number
                If OptNbr15.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr16 : "PINBR & NUMBER"
                If OptNbr16.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNareBr17 : "DEPT & FCTYNO."
                If OptNbr17.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNbr18.Caption = "DEPT NO. & ADS NO."
                If OptNbr18.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' OptNbr19.Caption = "FACTORYNO. & ADS NO."
                If OptNbr19.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr20.Checked = True Then
                    'OptNbr20.caption = "FILE NO.,BC NO."

                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' Column 4 takes the widest single description line. For SKINVSP only SDES1 and
                ' SDES2 are read.
                If PRTFORM = "SKINVSP" Then
                    For i As Integer = 1 To 2
                        DESVAR1 = "SDES" & Format(i, "##")
                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                        Else
                            ' A null line counts as width 0, so it never raises the maximum.
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                        End If
                    Next
                Else
                    ' Ten description fields are read per row. The prefix comes from OptDes0
                    ' (DESP), OptDes1 (DESE), OptDes2 (DESC), or DES when none is set. Format(i,
                    ' "##") adds no leading zero, so i = 3 reads DESP3 and i = 10 reads DESP10.
                    For i As Integer = 1 To 10 '  Rolloing CODE for DESP OR DESE
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(i, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(i, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(i, "##")
                        Else
                            DESVAR1 = "DES" & Format(i, "##")
                        End If
                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                        End If
                    Next
                End If
                ' For ELBEFEN on PIFBND, the brand width (FBND plus "BRAND: ") shares the
                ' description column. BndLin is 1 whenever OptBnd1 is set, whether or not the
                ' brand is widest.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    ' When OptBnd1 is off, BndLin is 0 and the brand adds nothing to column 4.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("FBND").Value) Then  ' edi_19 (For export MC/HT Brand issue)
                            ' Trim is applied to the joined text, so only the outer spaces go,
                            ' including the trailing space of "BRAND: ".
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value & "BRAND: "), XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If   'Means BndLin output to AND "BRAND: " output FLDBND
                    Else
                        BndLin = 0
                    End If
                Else
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then  ' edi_19 (For export MC/HT Brand issue)
                            ' The whole brand line is BRAND, MODELA, MODELB and YEA joined
                            ' together. Text610 and Text611 hold its two halves, which are used
                            ' when the whole line is too wide.
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' BndLin changes only when this row's brand is wider than the current
                        ' column, so otherwise it keeps an earlier row's value. Below 3600 the
                        ' line stays on one row; from 3600 up it is split in two and the column
                        ' takes the wider half. Example: whole 4000, halves 2100 and 1900, FldLen4
                        ' 1500 gives BndLin 2 and FldLen4 2100.
                        If CDbl(Text64.Text) > FldLen4 Then
                            If Text64.Text < 3600 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text610.Text)
                                End If
                                If CDbl(Text611.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If

                ' The quantity column gets 30 added on top of the measured text.
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                ' OptKind1 measures CUNIT for the unit column; the other kinds measure UNIT.
                If OptKind1.Checked = True Then
                    Text66.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then
                        FldLen6 = CDbl(Text66.Text)
                    End If
                Else
                    Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then
                        FldLen6 = CDbl(Text66.Text)
                    End If
                End If
                ' The price field depends on the kind: OptKind1 uses UPCBC, OptKind3 QUP, Optkind4
                ' UPUDR, and otherwise UPBRANCH for SKINVSP or UPINV. The decimal option picks the
                ' format: OptDci0 none, OptDci1 one, OptDci3 three, OptDci4 four, and any other
                ' choice two. MQUP keeps the formatted text, so the amount below uses the rounded
                ' price. For example, 2.3456 with OptDci1 gives "2.3".
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#########0")
                    ElseIf OptDci1.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#########0")
                        ElseIf OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                        Else
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                        End If
                    Else
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#########0")
                            ElseIf OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                            Else
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                            End If
                        Else
                            If PRTFORM = "SKINVSP" Then
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "##########"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPBRANCH").Value, "#########0")
                                ElseIf OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "#########0")
                                ElseIf OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                End If

                ' FldLen7 ends as the widest formatted price over all rows.
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If

                ' The amount is PSHQTY times the rounded price MQUP. It is measured with thousands
                ' separators, and the same product, rounded to two decimals, is added to TAMT.
                ' Example: PSHQTY 1200 and MQUP "2.50" measure "3,000.00" and add 3000 to TAMT.
                If OptKind1.Checked = True Then
                    ' With OptKind1 and a null UPCBC, nothing is measured or added. Text68 then
                    ' keeps the previous row's width for the test below.
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * MQUP), "#,###,##0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format((MQUP * Rs4.Fields("PSHQTY").Value), "#######0.00"))
                    End If
                ElseIf OptKind3.Checked = True Then
                    Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * MQUP), "#,###,##0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format((MQUP * Rs4.Fields("PSHQTY").Value), "#######0.00"))
                Else
                    Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * MQUP), "#,###,##0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format((MQUP * Rs4.Fields("PSHQTY").Value), "#######0.00"))
                End If
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If
                ' MDLR does not come from the row, so each row measures the same text. Its width
                ' counts twice in TtlWidth.
                Text69.Text = g.MeasureString(MDLR, XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If
                ' For non-ST runs with OptKind1, the rows are numbered again from 1 in the order
                ' the loop visits them, repeating the numbering done before the loop.
                If CaseType <> "ST" Then
                    If OptKind1.Checked = True Then
                        Rs4.Fields("ITMREC").Value = PIRECNO
                        Rs4.Update()
                        PIRECNO = PIRECNO + 1
                    End If
                End If
                ' Both branches move to the next row. When that row's PINO differs from OPINO,
                ' they write the row's banner into OTL1; this is how every order group after the
                ' first gets its banner. ST and RT do not check for batch changes within one
                ' order.
                If CaseType = "ST" Or CaseType = "RT" Then
                    ' PINO is set to the row just finished, and after a change to the new row's
                    ' order number.
                    PINO = Rs4.Fields("PINO").Value
                    Rs4.MoveNext()
                    If Not Rs4.EOF Then
                        If Rs4.Fields("PINO").Value <> OPINO Then
                            OPINO = Rs4.Fields("PINO").Value
                            PINO = Rs4.Fields("PINO").Value
                            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                            Else
                                If CaseType = "RT" Then
                                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                                Else
                                    ' For ST a non-zero batch is added in brackets with no space
                                    ' before it. For example, PINO 4502 with BATCH 3 gives ">>>>>
                                    ' ORDER [PEDIDO] NO. 4502[3] <<<<<". RT never shows the batch.
                                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                                End If
                            End If
                            Rs4.Update()
                        End If
                    End If
                Else
                    PINO = Rs4.Fields("PINO").Value
                    ' OldBatch is read before the move so it can be compared with the next row's
                    ' batch.
                    OldBatch = Rs4.Fields("BATCH").Value
                    Rs4.MoveNext()
                    If Not Rs4.EOF Then
                        If Rs4.Fields("PINO").Value <> OPINO Then
                            OPINO = Rs4.Fields("PINO").Value
                            PINO = Rs4.Fields("PINO").Value
                            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                            Else
                                Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & OPINO & " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ") ] <<"
                            End If
                            Rs4.Update()
                        Else
                            ' When the order number is unchanged, a banner is written only if the
                            ' batch differs from the previous row's batch.
                            OPINO = Rs4.Fields("PINO").Value
                            PINO = Rs4.Fields("PINO").Value
                            ' Appending "" turns both sides into strings before the comparison.
                            If (OldBatch & "") <> (Rs4.Fields("BATCH").Value & "") Then
                                Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & OPINO & " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ")] <<"
                                Rs4.Update()
                            End If
                        End If
                    End If
                End If
            End While
            ' TtlWidth adds the nine column maxima, with the MDLR width counted twice. Example: a
            ' total of 11000 gives DifLen = 11400 - 11000 - 18 = 382.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            CacalWidth = 114 * 100
            DifLen = (114 * 100) - TtlWidth - 18
            If DifLen >= 14 Then
                ' The spare width is split by 7 when none of OptNbr21 and OptNbr0 to OptNbr5 is
                ' set, or for RT with OptRmk0, and by 6 otherwise. From the example above, 382 / 6
                ' = 63.67 gives EaMLen 63, which ends the loop. A DifLen of 82 split seven ways
                ' gives Int(11.7) = 11, so the size drops by one.
                If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 7)
                Else
                    If CaseType = "RT" And OptRmk0.Checked = True Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                End If
                ' When the share is under 20, DifLen is reset so that the smaller size is
                ' measured in another pass.
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' When the spare width is under 14, including negative values, the size drops by
                ' one. DifLen stays below 15, so the loop runs again.
                FONTSZ = FONTSZ - 1
            End If
        End While
        ' BTL1WIDTH here comes from the last pass, measured in the regular font at the final
        ' FONTSZ, while FONTSZ2 still holds its starting 11. At 11000 or below, FONTSZ2 is left
        ' unchanged.
        If BTL1WIDTH <= 110 * 100 Then
            FONTSZ2 = FONTSZ2
        Else
            If FONTSZ2 > 8 Then
                ' Each step takes half a point off and remeasures every BTL1 in bold. It stops at
                ' the first size whose widest line is at most 11700, a looser limit than the 11000
                ' that started this step. Example: at 10.5 the widest line is 12000, so the size
                ' steps to 10; at 10 it measures 11500 and stops.
                FONTSZ2 = FONTSZ2 - 0.5
                BTLOK = 0
                While BTLOK <= 0
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ2, FontStyle.Bold)
                    ' Reduce Font
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    ' Rs4 is rewound here because the sizing loop left it at EOF.
                    Rs4.MoveFirst()
                    While Not Rs4.EOF
                        ' Null or blank BTL1 values count as width 0, the same rule the main loop
                        ' uses.
                        If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                            BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15
                        Else
                            BTLLEN = 0
                        End If
                        If BTLLEN > BTL1WIDTH Then
                            BTL1WIDTH = BTLLEN
                        End If
                        Rs4.MoveNext()
                    End While
                    If BTL1WIDTH > 117 * 100 Then
                        FONTSZ2 = FONTSZ2 - 0.5
                    Else
                        BTLOK = 1
                    End If
                End While
            Else
                FONTSZ2 = 8
            End If
        End If
    End Sub

End Class
