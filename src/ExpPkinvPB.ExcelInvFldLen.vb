' Sizes the columns of an invoice layout by measuring, in Times New Roman with the form's graphics
' object g, every row of ProSinMdl01.Rs4. The widest value of each column is kept in FldLen1 to
' FldLen10. Each pass checks whether the columns fit an 11400-unit budget with at least 20 units
' to spare per gap; if not, FONTSZ drops one point and the pass repeats. After that, a separate
' bold size FONTSZ2 is found for the BTL1 line. While measuring, it also writes item numbers into
' ITMREC and order header text into OTL1 wherever PINO or BATCH changes, and it sums line amounts
' into TAMT. The form's option buttons, CaseType and PRTFORM decide which fields are measured, and
' every result is left in shared fields with Rs4 positioned at EOF.
Imports ADODB

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results are only visible through shared state: FONTSZ, FONTSZ2, EaMLen, BndLin, TAMT, XFont
    ''' and FldLen1 to FldLen10. The rows of Rs4 are also changed, because ITMREC and OTL1 are
    ''' updated in place. Rs4 and g must already be usable when this runs.
    ''' </summary>
    Sub ExcelInvFldLen()

        ' Both sizes start at 11. FONTSZ2 changes only in the BTL1 step at the end, so it stays 11
        ' unless that line is too wide.
        FONTSZ = 11
        FONTSZ2 = 11
        ' DifLen starts at 0 so the While condition forces at least one measuring pass.
        DifLen = 0
        ' Each pass remeasures every record at FONTSZ and drops one point until the leftover width
        ' reaches 15. A pass that lowers FONTSZ because EaMLen was under 20 sets DifLen to 0, so
        ' the smaller size is measured again.
        While DifLen < 15
            ' The previous pass's font is disposed before a smaller one replaces it, so each pass
            ' leaves only one live Font in XFont.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' All maxima are cleared because every width must be remeasured at the new FONTSZ.
            ' TAMT is also cleared, so only the last pass's total survives.
            BTL1WIDTH = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            PIRECNO = 1
            ' With no records, this block is skipped and the main loop below ends at once on EOF.
            ' All widths then stay 0, DifLen becomes 11382, and the font is kept at 11.
            If ProSinMdl01.Rs4.RecordCount > 0 Then
                ' The index chosen here sets the row order that the numbering and the order-header
                ' grouping below follow. Non-ST cases sort by FCTYPINO for OptKind1 and by
                ' PINOSRCN otherwise.
                If Not ProSinMdl01.CaseType = "ST" Then
                    If OptKind1.Checked = True Then
                        ProSinMdl01.Rs4.Index = "FCTYPINO"
                    Else
                        ProSinMdl01.Rs4.Index = "PINOSRCN"
                    End If
                Else
                    ' For ST the recordset is requeried on every pass before switching to the
                    ' ITMREC index.
                    ProSinMdl01.Rs4.Requery()
                    ProSinMdl01.Rs4.Index = "ITMREC"
                End If

                ' Numbers the rows 1, 2, 3 and so on in index order and saves each row right away.
                ' This gives every row an ITMREC before the first column is measured from it.
                ProSinMdl01.Rs4.MoveFirst()
                Do Until ProSinMdl01.Rs4.EOF = True
                    ProSinMdl01.Rs4.Fields("ITMREC").Value = PIRECNO
                    ProSinMdl01.Rs4.Update()
                    ProSinMdl01.Rs4.MoveNext()
                    PIRECNO = PIRECNO + 1

                Loop
                ProSinMdl01.Rs4.MoveFirst()
                ' OPINO holds the current order number. The first row always gets a header, since
                ' no row comes before it.
                ExpTableStru.OPINO = ProSinMdl01.Rs4.Fields("PINO").Value
                ' A null or zero BATCH gives the plain header. Any other batch adds PKNO and the
                ' batch in parentheses.
                If IsDBNull(ProSinMdl01.Rs4.Fields("BATCH").Value) OrElse ProSinMdl01.Rs4.Fields("BATCH").Value = 0 Then
                    ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " <<<<<"
                Else
                    ProSinMdl01.Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " [" & ProSinMdl01.Rs4.Fields("PKNO").Value & "(" & ProSinMdl01.Rs4.Fields("BATCH").Value & ")] <<"
                End If
                ProSinMdl01.Rs4.Update()
                ProSinMdl01.Rs4.MoveFirst()
            End If
            ' PIRECNO restarts at 1 for the second numbering that the main loop does for non-ST
            ' OptKind1 rows.
            PIRECNO = 1
            ' The loop does not end with its own MoveNext. Both branches of the order-header step
            ' at the bottom advance the cursor, so code added after that step would see the next
            ' row.
            Do Until ProSinMdl01.Rs4.EOF = True
                ' InvUnit is called before any field of the current row is measured.
                InvUnit()
                ' Every MeasureString width here is multiplied by 15, so all widths share units
                ' with the 11400 budget and the 3600, 11000 and 11700 limits. A null or blank BTL1
                ' counts as 0.
                If Not IsDBNull(ProSinMdl01.Rs4.Fields("BTL1").Value) AndAlso Trim(ProSinMdl01.Rs4.Fields("BTL1").Value) <> "" Then
                    BTLLEN = CDbl(g.MeasureString(ProSinMdl01.Rs4.Fields("BTL1").Value, XFont).Width * 15)
                Else
                    BTLLEN = 0
                End If
                ' BTL1WIDTH is only a maximum over the rows. It is not part of TtlWidth and is
                ' used only by the bold-font step after the loop.
                If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                ' For ELLEVAN with customer R001, the first column holds "(SRCN)" plus CSREC2
                ' instead of the item number.
                If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                    Text61.Text = g.MeasureString("(" & ProSinMdl01.Rs4.Fields("SRCN").Value & ")", XFont).Width * 15 + g.MeasureString(ProSinMdl01.Rs4.Fields("CSREC2").Value & "", XFont).Width * 15
                Else
                    If OptIndex1.Checked = True Then
                        Text61.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    Else
                        Text61.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    End If
                End If
                ' Text61 to Text611 act as scratch storage. The measured width is put into the
                ' control's Text and read back with CDbl before it is compared with the running
                ' maximum.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' With OptNbr21 there is no number column, so FldLen2 stays 0. FldLen3 then holds
                ' CCDE only for RT with OptRmk0.
                If OptNbr21.Checked = True Then
                    FldLen2 = 0
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr0 to OptNbr5 each measure one number field into FldLen2. The third column
                ' is CCDE only for RT with OptRmk0. Non-RT cases clear FldLen3 for every row, and
                ' RT without OptRmk0 leaves it as it was.
                If OptNbr0.Checked = True Then
                    ' The SASOINV form takes its number from SASONBR instead of CODENBR.
                    If ExpTableStru.PRTFORM = "SASOINV" Then
                        Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("SASONBR").Value, XFont).Width * 15
                    Else
                        Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    End If
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                ' OptNbr6 to OptNbr20 each measure two number fields. The first goes into FldLen2
                ' and the second into FldLen3, and CCDE is never measured for these options.
                If OptNbr6.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr10.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr11.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr12.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr13.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr14.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr15.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr16.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr17.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                If OptNbr18.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr19.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr20.Checked = True Then
                    Text62.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' SASOINV measures two description lines, SDES1 and SDES2, and only FldLen4 grows.
                ' Format with "##" adds no padding, so gj = 1 gives the field name "SDES1".
                ' DESVAR2 is set here but nothing measures it.
                If ExpTableStru.PRTFORM = "SASOINV" Then
                    For gj As Integer = 1 To 2
                        DESVAR1 = "SDES" & Format(gj, "##")
                        DESVAR2 = "DESC" & Format(gj, "##")
                        If Not IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(ProSinMdl01.Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Next gj
                Else
                    ' Other forms measure ten description lines. The OptDes buttons pick the
                    ' prefix of the first field (DESP, DESE, DESC or DES), and its width goes into
                    ' FldLen4. The second field is always DESC, and its width goes into FldLen5.
                    ' For example, gm = 10 with OptDes0 reads DESP10 and DESC10.
                    For gm As Integer = 1 To 10
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(gm, "##")
                            DESVAR2 = "DESC" & Format(gm, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(gm, "##")
                            DESVAR2 = "DESC" & Format(gm, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(gm, "##")
                            DESVAR2 = "DESC" & Format(gm, "##")
                        Else
                            DESVAR1 = "DES" & Format(gm, "##")
                            DESVAR2 = "DESC" & Format(gm, "##")
                        End If

                        ' A null description counts as width 0 and never raises the maximum.
                        If Not IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(ProSinMdl01.Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If

                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)

                        If Not IsDBNull(ProSinMdl01.Rs4.Fields(DESVAR2).Value) Then
                            Text65.Text = g.MeasureString(ProSinMdl01.Rs4.Fields(DESVAR2).Value, XFont).Width * 15
                        Else
                            Text65.Text = 0
                        End If

                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    Next gm
                End If
                ' For SAYO with PRTFORM PIFBND, the brand comes from FBND with "BRAND: " appended.
                ' Trim applies to the whole joined string.
                If ProSinMdl01.CaseType = "SAYO" And ExpTableStru.PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(ProSinMdl01.Rs4.Fields("FBND").Value) Then
                            Text64.Text = g.MeasureString(Trim(ProSinMdl01.Rs4.Fields("FBND").Value & "BRAND: "), XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            ' For this case, a checked OptBnd1 sets BndLin to 1 whether or not the
                            ' brand widened column 4. A null FBND still sets it to 1.
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' For other cases, the brand line joins BRAND, MODELA, MODELB and YEA. Text610
                    ' and Text611 hold the two halves in case the full line has to wrap. A null
                    ' BRAND makes all three widths 0.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(ProSinMdl01.Rs4.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(ProSinMdl01.Rs4.Fields("BRAND").Value & "") & Trim(ProSinMdl01.Rs4.Fields("MODELA").Value & "") & Trim(ProSinMdl01.Rs4.Fields("MODELB").Value & "") & Trim(ProSinMdl01.Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(ProSinMdl01.Rs4.Fields("BRAND").Value & "") & Trim(ProSinMdl01.Rs4.Fields("MODELA").Value & ""), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(ProSinMdl01.Rs4.Fields("MODELB").Value & "") & Trim(ProSinMdl01.Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' BndLin changes here only when this row's brand line is wider than the
                        ' current FldLen4. Otherwise it keeps the value an earlier row left.
                        If CDbl(Text64.Text) > FldLen4 Then
                            ' A full line under 3600 sets the column width and counts as one line.
                            ' At 3600 or more, the line counts as two, and FldLen4 grows only to
                            ' the wider half. For example, widths of 4000, 2100 and 1900 give
                            ' BndLin = 2 and raise FldLen4 to at most 2100.
                            If CDbl(Text64.Text) < 3600 Then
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
                ' The quantity column gets 30 extra units on top of the widest measured PSHQTY.
                Text66.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' OptKind1 measures CUNIT for the unit column; every other kind measures UNIT.
                If OptKind1.Checked = True Then
                    Text67.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                Else
                    Text67.Text = g.MeasureString(ProSinMdl01.Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                End If
                ' The price field depends on the kind: UPCBC for OptKind1, QUP for OptKind3, UPUDR
                ' for Optkind4, and otherwise UPBRANCH for SASOINV or UPINV. OptDci0, 1, 3 and 4
                ' give 0, 1, 3 and 4 decimals, and anything else gives 2. MQUP is rounded to the
                ' same digits that are measured. For example, 12.3456 with OptDci1 prints and
                ' stores 12.3.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' A format made only of # signs prints nothing for 0, so Val is used here.
                        ' Val turns that empty string into 0, where CDbl would fail. A price of
                        ' 12.6 prints as "13".
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Val(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "##########"))
                    ElseIf OptDci1.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.0000"))
                    Else
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.00"))
                    End If
                ElseIf OptKind3.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Val(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "##########"))
                    ElseIf OptDci1.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.0000"))
                    Else
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.00"))
                    End If
                ElseIf Optkind4.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Val(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "##########"))
                    ElseIf OptDci1.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.0000"))
                    Else
                        Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.00"))
                    End If
                Else
                    If ExpTableStru.PRTFORM = "SASOINV" Then
                        If OptDci0.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = Val(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "##########"))
                        ElseIf OptDci1.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "####0.0000"))
                        Else
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPBRANCH").Value, "######0.00"))
                        End If
                    Else
                        If OptDci0.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = Val(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "##########"))
                        ElseIf OptDci1.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.0000"))
                        Else
                            Text68.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.00"))
                        End If
                    End If
                End If
                ' FldLen8 is the widest formatted price across the rows, at the decimals chosen
                ' above.
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                ' The line amount is quantity times the rounded MQUP, measured with thousands
                ' separators. TAMT adds the amount rounded to 2 decimals. For example, PSHQTY 120
                ' and MQUP 12.3 measure "1,476.00" and add 1476 to TAMT.
                If OptKind1.Checked = True Then
                    ' For OptKind1, a null UPCBC skips both the measurement and the addition to
                    ' TAMT for that row.
                    If Not IsDBNull(ProSinMdl01.Rs4.Fields("UPCBC").Value) Then
                        Text69.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "#,###,##0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                ElseIf OptKind3.Checked = True Then
                    Text69.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "#,###,##0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######0.00"))
                Else
                    Text69.Text = g.MeasureString(Format(ProSinMdl01.Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "#,###,##0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * ProSinMdl01.Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                ' MDLR is read from ExpTableStru, not from the row, and is remeasured for every
                ' row. Its width is counted twice in the total.
                Text610.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                ' Non-ST rows under OptKind1 get ITMREC written again, counting from 1 in loop
                ' order.
                If Not ProSinMdl01.CaseType = "ST" Then
                    If OptKind1.Checked = True Then
                        ProSinMdl01.Rs4.Fields("ITMREC").Value = PIRECNO
                        ProSinMdl01.Rs4.Update()
                        PIRECNO = PIRECNO + 1
                    End If
                End If
                ' For ST, the cursor moves to the next row. That row gets a header only when its
                ' PINO differs from OPINO. ST headers show the batch in brackets without PKNO.
                If ProSinMdl01.CaseType = "ST" Then
                    ExpTableStru.PINO = ProSinMdl01.Rs4.Fields("PINO").Value
                    ProSinMdl01.Rs4.MoveNext()
                    If Not ProSinMdl01.Rs4.EOF Then
                        If ProSinMdl01.Rs4.Fields("PINO").Value <> ExpTableStru.OPINO Then
                            ExpTableStru.OPINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            If IsDBNull(ProSinMdl01.Rs4.Fields("BATCH").Value) OrElse ProSinMdl01.Rs4.Fields("BATCH").Value = 0 Then
                                ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " <<<<<"
                            Else
                                ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & "[" & ProSinMdl01.Rs4.Fields("BATCH").Value & "] <<<<<"
                            End If
                            ProSinMdl01.Rs4.Update()
                        End If
                    End If
                Else
                    ' For other cases, PINO and BATCH of the current row are saved before moving,
                    ' so the next row can be checked for a change of order or of batch.
                    ExpTableStru.PINO = ProSinMdl01.Rs4.Fields("PINO").Value
                    ExpTableStru.OldBatch = ProSinMdl01.Rs4.Fields("BATCH").Value
                    ProSinMdl01.Rs4.MoveNext()
                    If Not ProSinMdl01.Rs4.EOF Then
                        ' A new order number starts a new header group. The header includes PKNO
                        ' and the batch unless BATCH is null or 0.
                        If ProSinMdl01.Rs4.Fields("PINO").Value <> ExpTableStru.OPINO Then
                            ExpTableStru.OPINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            If IsDBNull(ProSinMdl01.Rs4.Fields("BATCH").Value) OrElse ProSinMdl01.Rs4.Fields("BATCH").Value = 0 Then
                                ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " <<<<<"
                            Else
                                ProSinMdl01.Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " [" & ProSinMdl01.Rs4.Fields("PKNO").Value & "(" & ProSinMdl01.Rs4.Fields("BATCH").Value & ") ] <<"
                            End If
                            ProSinMdl01.Rs4.Update()
                        Else
                            ' Within the same order, a change of BATCH from the saved OldBatch
                            ' also writes a header on the row where the new batch begins.
                            ExpTableStru.OPINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = ProSinMdl01.Rs4.Fields("PINO").Value
                            If ExpTableStru.OldBatch <> ProSinMdl01.Rs4.Fields("BATCH").Value Then
                                ProSinMdl01.Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO & " [" & ProSinMdl01.Rs4.Fields("PKNO").Value & "(" & ProSinMdl01.Rs4.Fields("BATCH").Value & ")] <<"
                                ProSinMdl01.Rs4.Update()
                            End If
                        End If
                    End If
                End If
            Loop

            ' FldLen10 is counted twice. It is cleared with the other widths at the start of each
            ' pass.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 * 2
            ' CacalWidth records the 11400 budget. DifLen is what is left after the columns and a
            ' further 18 units.
            CacalWidth = 11400
            DifLen = 11400 - TtlWidth - 18
            ' A leftover below 14 always shrinks the font. Since DifLen stays under 15 in that
            ' case, the While loop measures again.
            If DifLen >= 14 Then
                ' The leftover is shared among the gaps between columns. The divisor is 8 when
                ' none of OptNbr21 and OptNbr0 to OptNbr5 is checked, or for RT with OptRmk0, and
                ' 7 in every other case.
                If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 8)
                Else
                    If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                        EaMLen = Int(DifLen / 8)
                    Else
                        EaMLen = Int(DifLen / 7)
                    End If
                End If
                ' Each gap needs at least 20 units, so the loop ends only when DifLen reaches 160
                ' with divisor 8, or 140 with divisor 7. For example, TtlWidth 11000 gives DifLen
                ' 382 and EaMLen 47, so FONTSZ is kept. TtlWidth 11300 gives DifLen 82 and EaMLen
                ' 10, so FONTSZ drops by one.
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' DifLen is left below 14 here, which keeps the While condition true for another
                ' pass at the smaller size.
                FONTSZ = FONTSZ - 1
            End If
        End While
        ' BTL1WIDTH comes from the last pass, measured in the regular font at the final FONTSZ.
        ' The bold size is searched only when that width exceeds 11000.
        If BTL1WIDTH <= 11000 Then
            FONTSZ2 = FONTSZ2
        Else
            If FONTSZ2 > 8 Then
                ' The search starts half a point below the current FONTSZ2, and BTLOK stays 0
                ' until a size fits.
                FONTSZ2 = FONTSZ2 - 0.5
                BTLOK = 0
                Do While BTLOK <= 0
                    If XFont IsNot Nothing Then XFont.Dispose()
                    ' From here on, XFont is bold at FONTSZ2 and stays that way after the method
                    ' returns. When this step is skipped, XFont keeps the regular font at FONTSZ.
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ2, FontStyle.Bold)
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    ' The main loop left the cursor at EOF, so the rows are rewound before BTL1 is
                    ' remeasured.
                    ProSinMdl01.Rs4.MoveFirst()
                    Do Until ProSinMdl01.Rs4.EOF = True
                        If Not IsDBNull(ProSinMdl01.Rs4.Fields("BTL1").Value) AndAlso Trim(ProSinMdl01.Rs4.Fields("BTL1").Value) <> "" Then
                            BTLLEN = CDbl(g.MeasureString(ProSinMdl01.Rs4.Fields("BTL1").Value, XFont).Width * 15)
                        Else
                            BTLLEN = 0
                        End If
                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                        ProSinMdl01.Rs4.MoveNext()
                    Loop
                    ' The limit for accepting a bold size is 11700, looser than the 11000 that
                    ' triggers the search. For example, bold widths of 12100 and then 11500 stop
                    ' at FONTSZ2 = 10. The cursor ends at EOF again.
                    If BTL1WIDTH > 11700 Then
                        FONTSZ2 = FONTSZ2 - 0.5
                    Else
                        BTLOK = 1
                    End If
                Loop
            Else
                ' A FONTSZ2 of 8 or less is set to exactly 8 and no remeasuring is done.
                FONTSZ2 = 8
            End If
        End If
    End Sub
End Class
