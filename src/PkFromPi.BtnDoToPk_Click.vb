' Turns rows of recordset Rs5 that are marked "*" in MEMK into packing entries. Rows are walked in
' the current index order. For each marked row, the package range, quantity, weight and pack
' values go into Text10–Text16, an item option is chosen, and PkItemAddFromPi is called to add the
' entry. The row is then unmarked and its counts are zeroed. The recordset is requeried and moved
' back to that row's key before stepping on, and the display is refreshed at the end.
Imports ADODB

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Private Sub BtnDoToPk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDoToPk.Click
        Para2 = ""
        ' When OptPkNo2 is checked, package numbering restarts from 1; otherwise it continues
        ' after LASTPKG.
        If OptPkNo2.Checked Then LASTPKG = 0 Else LASTPKG = LASTPKG
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If
        If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
        '先计算包装箱
        Do While Rs5.EOF = False
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                MFA = Rs5.Fields("FCTY").Value
                ' A negative BQ19 skips both the adding and the clearing, but the row is still
                ' re-sought below. BQ19 = 0 adds no full packages but still allows a rest package.
                If Rs5.Fields("BQ19").Value >= 0 Then
                    ' Several packages become one range. For example, LASTPKG 10 and BQ19 5 give
                    ' packages 11 to 15 with OptItem4.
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
                    If OptRest1.Checked Then 'rest last package
                        If Rs5.Fields("BQ18").Value > 0 Then 'rest package
                            Text10.Text = LASTPKG + 1
                            Text11.Text = 0
                            Text12.Text = Rs5.Fields("BQ18").Value
                            ' The rest package's share is scaled by BQ18/QNTY. For example, NW 20,
                            ' QNTY 100 and BQ18 30 give 6.
                            Text13.Text = Format((Rs5.Fields("NW").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                            Text14.Text = Format((Rs5.Fields("GW").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                            Text15.Text = Format((Rs5.Fields("PACK").Value * Rs5.Fields("BQ18").Value) / Rs5.Fields("QNTY").Value, "####.##")
                            Text16.Text = TextPkTL.Text
                            OptItem0.Checked = True
                            PkItemAddFromPi()
                        End If
                    End If
                    ' Clearing MEMK keeps the row from being processed again, and zeroing the
                    ' counts keeps stale box numbers from being reused.
                    Rs5.Fields("MEMK").Value = ""
                    Rs5.Fields("BQ20").Value = 0 'CASEQTY
                    Rs5.Fields("BQ19").Value = 0 'NO 235/dash
                    Rs5.Fields("BQ18").Value = 0 'REST QTY
                    Rs5.Update()
                End If
                ' Requery loses the cursor position, so the saved key (RECN, or MFA with RECN) is
                ' sought again before MoveNext continues the walk.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN})
                End If
                Rs5.MoveNext()
            Else
                Rs5.MoveNext()
            End If
        Loop
        HideBtnChAll()
        ChAllRs5Size = "N"
        BtnChRs5Size.Enabled = True
        ShowNowPkPi()
    End Sub

End Class
