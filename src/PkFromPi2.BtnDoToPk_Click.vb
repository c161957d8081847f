' Turns the rows marked "*" in the Rs5 recordset into packing lines: for each one it copies row
' values into the Text10–Text16 boxes, checks one of the OptItem radio buttons as the line kind
' and calls PkItemAddFromPi. NowOPerType and BeginEndMerge choose where the values come from. In
' "PK" mode package numbers count on from LASTPKG using BQ19 and BQ18. Otherwise the stored PK1,
' PK2 and PKTL are reused, or, in merge mode, the marked rows become one pack sized by MergeQty.
' Each handled row is unmarked and saved, and the cursor is requeried and sought back to it so the
' scan resumes after it; finally Rs1 is repositioned and both views are reshown.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    '==============================================================

    '---------------------------------------------------------------------------------------
    Private Sub BtnDoToPk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDoToPk.Click

        ' The form caption is set to the operation type, and the same value picks the branch
        ' below.
        Text = NowOPerType
        '------------------------------------------------------------------------------------------
        If NowOPerType = "PK" Then
            ' With OptPkNo2 checked, LASTPKG is zeroed so the first range starts at package 1;
            ' otherwise numbering continues from the value LASTPKG already holds.
            Para2 = ""
            If OptPkNo2.Checked = True Then LASTPKG = 0 '暂时保存最后一个包装号

            'PASS SPECIAL KEY----------------------------------
            If NowIndexRs5 = "ITMREC" Then
                ' After a Requery the index is set again to match NowIndexRs5, so the Seek further
                ' down uses the same key layout: ITMREC alone, or FCTY followed by ITMREC.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
            End If
            '-------------------------------------------------
            If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
            ' Only rows whose MEMK is "*" produce lines; every other row is just stepped over with
            ' MoveNext.
            Do Until Rs5.EOF
                If Rs5.Fields("MEMK").Value = "*" Then
                    ' Both key parts are kept here because the Requery after the update loses the
                    ' cursor position, and they are what the Seek uses to find this row again.
                    RECN = Rs5.Fields("ITMREC").Value
                    MFA = Rs5.Fields("FCTY").Value
                    '--------------------------------------------------------------------
                    If Rs5.Fields("BQ19").Value >= 0 Then
                        ' BQ19 is used as a package count. For example, LASTPKG 5 and BQ19 3 give
                        ' the range 6 to 8 in Text10/Text11, added as an OptItem4 line.
                        If Rs5.Fields("BQ19").Value > 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = LASTPKG + Rs5.Fields("BQ19").Value
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = TextPkTL.Text
                            OptItem4.Checked = True
                            PkItemAddFromPi()
                        End If
                        ' Exactly one package is written with end number 0 in Text11 and added as
                        ' an OptItem0 line, taking the row's full QNTY, NW, GW and PACK.
                        If Rs5.Fields("BQ19").Value = 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = TextPkTL.Text
                            OptItem0.Checked = True
                            PkItemAddFromPi()
                        End If

                        ' With OptRest1 checked, a leftover quantity in BQ18 becomes an extra
                        ' OptItem0 line after the count lines. Its weights and pack value are
                        ' scaled from the full row by BQ18/QNTY.
                        If OptRest1.Checked = True Then
                            If Rs5.Fields("BQ18").Value > 0 Then
                                Text10.Text = LASTPKG + 1
                                Text11.Text = 0
                                Text12.Text = Rs5.Fields("BQ18").Value
                                ' For example, NW 10, BQ18 3 and QNTY 4 give 10*3/4 = 7.5, shown
                                ' through "####.##" as 7.5. A QNTY of zero would make this
                                ' division fail.
                                Text13.Text = Format(Rs5.Fields("NW").Value * Rs5.Fields("BQ18").Value / Rs5.Fields("QNTY").Value, "####.##")
                                Text14.Text = Format(Rs5.Fields("GW").Value * Rs5.Fields("BQ18").Value / Rs5.Fields("QNTY").Value, "####.##")
                                Text15.Text = Format(Rs5.Fields("PACK").Value * Rs5.Fields("BQ18").Value / Rs5.Fields("QNTY").Value, "####.##")
                                Text16.Text = TextPkTL.Text
                                OptItem0.Checked = True
                                PkItemAddFromPi()
                            End If
                        End If
                        ' The mark and the three counters are cleared and saved, so neither the
                        ' rescan after the Requery nor a later click processes this row again.
                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Fields("BQ20").Value = 0
                        Rs5.Fields("BQ19").Value = 0
                        Rs5.Fields("BQ18").Value = 0
                        Rs5.Update()
                    End If
                    '--------------------------------------------------------------------

                    'PASS SPECIAL KEY----------------------------------
                    If NowIndexRs5 = "ITMREC" Then
                        ' Requery moves the cursor away from this row. Seeking the saved key on
                        ' the same index puts it back, so the MoveNext that follows continues from
                        ' the next row instead of restarting.
                        Rs5.Requery()
                        Rs5.Index = "ITMREC"
                        Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                    Else
                        Rs5.Requery()
                        Rs5.Index = "FCTY"
                        ' The key array order matches the FCTY index, with factory first and then
                        ' the item record number.
                        Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                    End If
                    '--------------------------------------------------------------------
                    Rs5.MoveNext()
                Else
                    Rs5.MoveNext()
                End If
            Loop

        Else
            '-----------------------------------------------------------------------
            If BeginEndMerge <> "Y" Then

                ' Outside "PK" mode and outside merging, no new package numbers are made; the PK1,
                ' PK2 and PKTL values already stored on each row are copied.
                Para2 = ""
                '-----------------------------------------------------------------------
                '200806--PRODUCT MERGE DEFINE------------------------------------------
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                End If
                '-----------------------------------------------------------------------
                If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
                Do Until Rs5.EOF
                    If Rs5.Fields("MEMK").Value = "*" Then
                        RECN = Rs5.Fields("ITMREC").Value
                        MFA = Rs5.Fields("FCTY").Value
                        '--------------------------------------------------------------------
                        If Rs5.Fields("PK2").Value > Rs5.Fields("PK1").Value Then
                            Text10.Text = Rs5.Fields("PK1").Value
                            Text11.Text = Rs5.Fields("PK2").Value
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = Rs5.Fields("PKTL").Value
                            OptItem4.Checked = True
                            PkItemAddFromPi()
                        End If

                        ' A PK2 of 0 means one package. A row whose PK2 is nonzero but not above
                        ' PK1 adds no line, yet its mark is still cleared below.
                        If Rs5.Fields("PK2").Value = 0 Then                     '最后一个PACK
                            Text10.Text = Rs5.Fields("PK1").Value
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("QNTY").Value
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            Text15.Text = Rs5.Fields("PACK").Value
                            Text16.Text = Rs5.Fields("PKTL").Value
                            OptItem0.Checked = True
                            PkItemAddFromPi()
                        End If
                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Update()
                        '--------------------------------------------------------------------

                        'PASS SPECIAL KEY----------------------------------
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                        End If
                        '--------------------------------------------------------------------
                        Rs5.MoveNext()
                    Else
                        Rs5.MoveNext()
                    End If
                Loop
            Else
                '------------------------------------------------------------------
                '------------------------------------------------------------------
                Dim IH2 As Double
                ' IH2 holds the 1-based position of the current marked row within the merge and
                ' decides which merge line kind it gets.
                IH2 = 1
                Para2 = ""
                ',没有已经做remake 所作的包装没保存过
                '------------------------------------------------------------------
                'PRODUCT MERGE DEFINE------------------------------------------
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                End If
                '--------------------------------------------------------------------------
                If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
                Do Until Rs5.EOF
                    If Rs5.Fields("MEMK").Value = "*" Then
                        RECN = Rs5.Fields("ITMREC").Value
                        MFA = Rs5.Fields("FCTY").Value

                        '------------------------------------------------------------------
                        '1F -- ONE ITEM PK
                        If MergeQty = 1 And IH2 = 1 Then
                            Text10.Text = Rs5Text10.Text
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("BQ18").Value
                            Text13.Text = Rs5Text13.Text
                            Text14.Text = Rs5Text14.Text
                            Text15.Text = Rs5Text15.Text
                            Text16.Text = Rs5Text16.Text
                            OptItem0.Checked = True
                            PkItemAddFromPi()
                            IH2 = IH2 + 1
                            ' BQ18 is zeroed once its quantity has gone into a line, so the saved
                            ' row no longer holds an unplaced amount.
                            Rs5.Fields("BQ18").Value = 0
                            '------------------------------------------------------------------------
                        Else
                            ' Then 2 -- N PK
                            If IH2 = 1 Then
                                ' The first row of a multi-row merge carries the package number
                                ' and title but zero weights, added as OptItem1.
                                Text10.Text = Rs5Text10.Text
                                Text11.Text = 0
                                Text12.Text = Rs5.Fields("BQ18").Value
                                Text13.Text = 0
                                Text14.Text = 0
                                Text15.Text = 0
                                Text16.Text = Rs5Text16.Text
                                OptItem1.Checked = True
                                PkItemAddFromPi()
                                IH2 = IH2 + 1
                                Rs5.Fields("BQ18").Value = 0
                                '------------------------------------------------------------------------
                            Else
                                'Then Do --N -1 REMAKE PACK
                                If IH2 < MergeQty Then
                                    Text10.Text = 0
                                    Text11.Text = 0
                                    Text12.Text = Rs5.Fields("BQ18").Value

                                    Text13.Text = 0
                                    Text14.Text = 0
                                    Text15.Text = 0
                                    Text16.Text = ""
                                    OptItem2.Checked = True
                                    PkItemAddFromPi()
                                    IH2 = IH2 + 1
                                    Rs5.Fields("BQ18").Value = 0
                                    '----------------------------------------------------------------------
                                Else
                                    'Then 3 -- LAST PK REMAIN QTY
                                    Text10.Text = 0
                                    ' The last row carries the merged weights from the Rs5Text
                                    ' boxes, added as OptItem3. With MergeQty 3, the rows get
                                    ' OptItem1, OptItem2 and OptItem3; any marked rows beyond
                                    ' MergeQty also land here.
                                    Text11.Text = 0
                                    Text12.Text = Rs5.Fields("BQ18").Value
                                    Text13.Text = Rs5Text13.Text
                                    Text14.Text = Rs5Text14.Text
                                    Text15.Text = Rs5Text15.Text
                                    Text16.Text = ""
                                    OptItem3.Checked = True
                                    PkItemAddFromPi()
                                    IH2 = IH2 + 1
                                    Rs5.Fields("BQ18").Value = 0
                                End If
                            End If
                        End If
                        '-------------------------------------------------------------------

                        Rs5.Fields("MEMK").Value = ""
                        Rs5.Update()
                        'PASS SPECIAL KEY----------------------------------
                        If NowIndexRs5 = "ITMREC" Then
                            Rs5.Requery()
                            Rs5.Index = "ITMREC"
                            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                        Else
                            Rs5.Requery()
                            Rs5.Index = "FCTY"
                            Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
                        End If
                        '--------------------------------------------------------------------
                        Rs5.MoveNext()
                    Else
                        Rs5.MoveNext()
                    End If
                Loop
                'ACCOUNT repack
                MergeQty = 0
                '------------------------------------------------------------------
            End If
        End If
        '-----------------------------------------------------------------------------------------------

        ChAllRs5Size = "N"
        ' Rs5 size flag is reset to "N" and its size button re-enabled once lines have been added.
        BtnChRs5Size.Enabled = True
        '----------------------------------------------------------------------------------
        If Rs1.RecordCount > 20 Then PkBackRec = 18

        ' For example, with 25 records PkBackRec becomes 18. The cursor starts on record 25 and
        ' the loop below steps back 19 times to record 6, so the view starts 20 records from the
        ' end.
        If PkBackRec >= 18 Then

            Rs1.Requery()
            Rs1.Index = "ITMREC"
            'CHECK RECORDCOUNT<20---------------------------------------------------------------
            Rs1.MoveLast()
            ' The loop runs PkBackRec+1 times and leaves PkBackRec at -1, so the next click starts
            ' again from the RecordCount test.
            Do While PkBackRec >= 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            ' The ITMREC reached becomes BgnItemRs1, the first item that PkItemChoose works from.
            ' The SMALL/"N" flags are set before each of the two show calls.
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"
            PkItemChoose()
            NowRs5Size = "SMALL"
            BeginShowRs5 = "N"
            PiItemShow()
        Else
            ' With 20 or fewer records the view starts at the first record; an empty Rs1 skips the
            ' refresh entirely.
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                NowRs1Size = "SMALL"
                BeginShowRs1 = "N"
                PkItemChoose()
                NowRs5Size = "SMALL"
                BeginShowRs5 = "N"
                PiItemShow()
            End If
        End If

    End Sub

End Class
