' Turns the marked item rows of recordset Rs5 into packing lines. For each line it fills input
' boxes Text10 to Text16, picks one of the OptItem options and calls PkItemAddFromPi. In PK mode,
' carton ranges come from BQ19 and the running LASTPKG counter, and an optional remainder line
' comes from BQ18. Outside PK mode, rows either reuse their stored PK1, PK2 and PKTL values or,
' when BeginEndMerge is "Y", are chained into one merged carton, with MlPss counted against
' MergeQty. Each processed row is unmarked, saved and found again by key after a Requery, so the
' walk resumes after it. Rs1 is then positioned near its end or at its start, and both lists are
' redrawn through PkItemChoose and PiItemShow.
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every path works only on Rs5 rows whose MEMK field is "*"; unmarked rows are passed over
    ''' with MoveNext.
    ''' </summary>
    Private Sub BtnDoToPk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDoToPk.Click
        Text = NowOPerType
        '====================全部装箱重新分箱
        If NowOPerType = "PK" Then
            Para2 = ""
            ' With OptPkNo2 selected, carton numbering restarts so the first carton becomes 1;
            ' otherwise it continues after the current LASTPKG.
            If OptPkNo2.Checked = True Then
                LASTPKG = 0
            Else
                LASTPKG = LASTPKG
            End If
            ' Requery refreshes the rows, and the index last chosen sets the walk order: by ITMREC
            ' alone, or by FCTY.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
            End If
            ' The BOF-and-EOF test guards an empty recordset, where MoveFirst would raise an
            ' error.
            If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
            Do While Not Rs5.EOF
                If Rs5.Fields("MEMK").Value = "*" Then
                    ' RECN and MFA keep this row's keys so it can be found again after the Requery
                    ' further down.
                    RECN = Rs5.Fields("ITMREC").Value
                    MFA = Rs5.Fields("FCTY").Value
                    ' A negative BQ19 skips all line creation and leaves the row marked, though
                    ' its position is still restored below.
                    If Rs5.Fields("BQ19").Value >= 0 Then
                        ' BQ19 above one gives a carton range: with LASTPKG 10 and BQ19 4, Text10
                        ' is 11 and Text11 is 14, added with OptItem4.
                        If Rs5.Fields("BQ19").Value > 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = LASTPKG + Rs5.Fields("BQ19").Value
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = TextPkTL.Text
                            OptItem4.Checked = True
                            Call PkItemAddFromPi()
                        End If

                        ' Exactly one carton: a Text11 of 0 means no end number, so the line goes
                        ' in as a single carton with OptItem0. A BQ19 of 0 adds no line in either
                        ' block.
                        If Rs5.Fields("BQ19").Value = 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = TextPkTL.Text
                            OptItem0.Checked = True
                            Call PkItemAddFromPi()
                        End If

                        ' With OptRest1 selected, a leftover quantity in BQ18 gets its own carton,
                        ' whose weights and pack are prorated from the row totals.
                        If OptRest1.Checked = True Then
                            If Rs5.Fields("BQ18").Value > 0 Then
                                Text10.Text = LASTPKG + 1
                                Text11.Text = 0
                                Text12.Text = Rs5.Fields("BQ18").Value
                                ' Example: NW 12, BQ18 5 and QNTY 20 give 12*5/20 = 3; the
                                ' "####.##" format keeps at most two decimals.
                                Text13.Text = Format((Rs5.Fields("NW").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                                Text14.Text = Format((Rs5.Fields("GW").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                                Text15.Text = Format((Rs5.Fields("PACK").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                                Text16.Text = TextPkTL.Text
                                OptItem0.Checked = True
                                Call PkItemAddFromPi()
                            End If
                        End If
                        ' Clearing MEMK and the count fields after the lines are added stops this
                        ' row being processed again and leaves no old counts for the next run.
                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Fields("BQ20").Value = 0
                        Rs5.Fields("BQ19").Value = 0
                        Rs5.Fields("BQ18").Value = 0
                        Rs5.Update()
                    End If
                    '===index item
                    If NowIndexRs5 = "ITMREC" Then
                        ' Requery rebuilds the recordset and loses the current position, so Seek
                        ' on the same index returns to the processed row and MoveNext then goes on
                        ' to the next one. The FCTY index takes the pair of factory and ITMREC as
                        ' its key.
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                    End If
                    '==============
                    Rs5.MoveNext()
                Else
                    Rs5.MoveNext()
                End If
            Loop
        Else
            ' Outside PK mode, with no merge under way, each marked row is repacked from its own
            ' stored carton numbers PK1 and PK2 and its own PKTL.
            If BeginEndMerge <> "Y" Then
                Para2 = ""
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                End If
                If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    If Rs5.Fields("MEMK").Value = "*" Then
                        RECN = Rs5.Fields("ITMREC").Value
                        MFA = Rs5.Fields("FCTY").Value
                        ' PK2 above PK1 makes a range line (OptItem4).
                        If Rs5.Fields("PK2").Value > Rs5.Fields("PK1").Value Then
                            Text10.Text = Rs5.Fields("PK1").Value
                            Text11.Text = Rs5.Fields("PK2").Value
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = Rs5.Fields("PKTL").Value
                            OptItem4.Checked = True
                            Call PkItemAddFromPi()
                        End If

                        ' A PK2 of 0 makes a single carton PK1 (OptItem0). A row whose PK2 is
                        ' nonzero but not above PK1 adds no line, yet is still unmarked below.
                        If Rs5.Fields("PK2").Value = 0 Then
                            Text10.Text = Rs5.Fields("PK1").Value
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = Rs5.Fields("PKTL").Value
                            OptItem0.Checked = True
                            Call PkItemAddFromPi()
                        End If

                        ' Only MEMK is cleared here; the stored PK1, PK2 and PKTL values stay as
                        ' they were.
                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Update()

                        '===index item
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                        End If
                        '==============
                        Rs5.MoveNext()
                    Else
                        Rs5.MoveNext()
                    End If
                Loop
            Else
                '==================入库分箱
                Dim MlPss As Double = 1
                ' MlPss counts the merged rows, starting at 1, so that each marked row becomes one
                ' part of a single carton built from the Rs5Text10 to Rs5Text16 boxes.
                Para2 = ""
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                End If
                If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    If Rs5.Fields("MEMK").Value = "*" Then
                        RECN = Rs5.Fields("ITMREC").Value
                        MFA = Rs5.Fields("FCTY").Value
                        ' A merge of one row is a plain single line carrying the carton number,
                        ' weights, pack and PKTL from the Rs5Text boxes.
                        If MergeQty = 1 And MlPss = 1 Then
                            Text10.Text = Rs5Text10.Text
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("BQ18").Value
                            Text13.Text = Rs5Text13.Text
                            Text14.Text = Rs5Text14.Text
                            Text15.Text = Rs5Text15.Text
                            Text16.Text = Rs5Text16.Text
                            OptItem0.Checked = True
                            Call PkItemAddFromPi()
                            MlPss = MlPss + 1
                            Rs5.Fields("BQ18").Value = 0
                        Else
                            ' In a longer merge, the first row opens the carton (OptItem1) with
                            ' its number and PKTL but zero weights.
                            If MlPss = 1 Then
                                Text10.Text = Rs5Text10.Text
                                Text11.Text = 0
                                Text12.Text = Rs5.Fields("BQ18").Value
                                Text13.Text = 0
                                Text14.Text = 0
                                Text15.Text = 0
                                Text16.Text = Rs5Text16.Text
                                OptItem1.Checked = True
                                Call PkItemAddFromPi()
                                MlPss = MlPss + 1
                                Rs5.Fields("BQ18").Value = 0
                            Else
                                ' Middle rows (OptItem2) carry only their quantity. Example with
                                ' MergeQty 3: the three rows get OptItem1, OptItem2, then
                                ' OptItem3.
                                If MlPss < MergeQty Then
                                    Text10.Text = 0
                                    Text11.Text = 0
                                    Text12.Text = Rs5.Fields("BQ18").Value
                                    Text13.Text = 0
                                    Text14.Text = 0
                                    Text15.Text = 0
                                    Text16.Text = ""
                                    OptItem2.Checked = True
                                    Call PkItemAddFromPi()
                                    MlPss = MlPss + 1
                                    Rs5.Fields("BQ18").Value = 0
                                Else
                                    ' The closing row (OptItem3) carries the weights and pack for
                                    ' the whole carton; any marked rows beyond MergeQty also fall
                                    ' here.
                                    Text10.Text = 0
                                    Text11.Text = 0
                                    Text12.Text = Rs5.Fields("BQ18").Value
                                    Text13.Text = Rs5Text13.Text
                                    Text14.Text = Rs5Text14.Text
                                    Text15.Text = Rs5Text15.Text
                                    Text16.Text = ""
                                    OptItem3.Checked = True
                                    Call PkItemAddFromPi()
                                    MlPss = MlPss + 1
                                    Rs5.Fields("BQ18").Value = 0
                                End If
                            End If
                        End If

                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Update()

                        '===index item
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                        End If
                        '==============
                        Rs5.MoveNext()
                    Else
                        Rs5.MoveNext()
                    End If
                Loop
                ' MergeQty goes back to 0 once all marked rows are done, so a later click starts
                ' no merge from the old count.
                MergeQty = 0
            End If
        End If
        '===================
        ChAllRs5Size = "N"
        BtnChRs5Size.Enabled = True
        ' More than twenty Rs1 records forces PkBackRec to 18, so the listing starts near the end.
        If Rs1.RecordCount > 20 Then
            PkBackRec = 18
        End If
        If PkBackRec >= 18 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' The loop runs PkBackRec + 1 times: from 18 it steps back 19 records, so with 30
            ' records the start is record 11 of 30, and PkBackRec ends at -1.
            Do While PkBackRec >= 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            ' BgnItemRs1 holds the ITMREC the Rs1 listing starts from; both lists are then redrawn
            ' at the SMALL size.
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            Call PkItemChoose()
            NowRs5Size = "SMALL"
            BeginShowRs5 = "N"
            Call PiItemShow()
        Else
            ' A short, non-empty Rs1 starts from its first record; an empty Rs1 gets no redraw
            ' here.
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                NowRs1Size = "SMALL"
                BeginShowRs1 = "N"
                Call PkItemChoose()
                NowRs5Size = "SMALL"
                BeginShowRs5 = "N"
                Call PiItemShow()
            End If
        End If
    End Sub

End Class
