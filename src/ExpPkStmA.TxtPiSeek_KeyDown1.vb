' Handles Enter or PageDown in the TxtPiSeek box, either applying an entered percentage to every
' row of Rs1 or running a PI-number search into Rs2. In percentage mode each row's QUP is
' multiplied by the percentage, divided by 100 and rounded to the places chosen by
' ExpTableStru.MDCI. The result goes into UPINV, UPCBC or UPBRANCH. Outside DOCA mode, the row
' matching by item key in the per-PI recordset Rs11 gets the same value. The code keeps one Rs11
' open per PI number via OpenInvEachPi, tracked by OCMPI and RsOp11. After a percentage run, the
' prompt is hidden and a range of Cmd1 buttons is shown again.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Enter or PageDown (Keys.Next) does anything. The first test is PIQT = "DOCA", then
    ''' VOTP1 holding a percentage mode, then PIQT = "SASOMARK". Any other case treats the text as a
    ''' PI-number prefix.
    ''' </summary>
    Private Sub TxtPiSeek_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPiSeek.KeyDown
        If ExpTableStru.PIQT = "DOCA" Then
            ' In DOCA mode only Rs1 is recalculated; no per-PI recordset is touched here.
            If VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
                If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Next Then
                    ' Text that IsNumeric rejects shows the no-number message and leaves the mode
                    ' exactly as the success path does.
                    If Not IsDBNull(Trim(TxtPiSeek.Text)) And IsNumeric(TxtPiSeek.Text) Then
                        Rs1.MoveFirst()
                        Do While Not Rs1.EOF
                            ' MDCI "4", "3" or "1" gives that many decimal places, and any other
                            ' value gives 2. For example, QUP 12.345 at 80 gives 12.345*80/100 =
                            ' 9.876, which rounds to 9.88 with two places.
                            If ExpTableStru.MDCI = "4" Then '4
                                If VOTP1 = "INVPCNT" Then '4.1
                                    Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 4)
                                Else '4.2
                                    Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 4)
                                End If '4.1 ended
                            ElseIf ExpTableStru.MDCI = "3" Then '3
                                If VOTP1 = "INVPCNT" Then '3.1
                                    Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 3)
                                Else '3.2
                                    Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 3)
                                End If '3.1 ended
                            ElseIf ExpTableStru.MDCI = "1" Then '1
                                If VOTP1 = "INVPCNT" Then '1.1
                                    Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 1)
                                Else '1.2
                                    Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 1)
                                End If '1.1 ended
                            Else '2
                                If VOTP1 = "INVPCNT" Then '2.1
                                    Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 2)
                                Else '2.2
                                    Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 2)
                                End If '2.1 ended
                            End If
                            ' Each row is committed before moving on, so a failure partway leaves
                            ' earlier rows already updated.
                            Rs1.Update()
                            Rs1.MoveNext()
                        Loop
                        If VOTP1 = "INVPCNT" Then
                            MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!!")
                        Else
                            MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!!")
                        End If
                        ' Clearing VOTP1 ends percentage mode, so the next Enter in this box goes
                        ' to the search path instead.
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False
                        ' The buttons restored are Cmd110 through Cmd119, because "Cmd1" & 10
                        ' yields "Cmd110".
                        For I = 10 To 19
                            Controls("Cmd1" & I).Visible = True
                        Next
                    Else
                        MsgBox("您沒有輸入任何數字 !!!")
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False
                        For I = 10 To 19
                            Controls("Cmd1" & I).Visible = True
                        Next
                    End If
                End If
            ElseIf e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Next Then
                Rs2.Close()
                ' The range runs from the text to the text plus "Z". For example, "A12" matches
                ' A12, A120 and A12-3 but not A13. Single quotes are doubled so the text stays
                ' inside the SQL literal.
                Rs2.Source = "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER,ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM PIRECORD WHERE PINUMBER BETWEEN '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "' AND '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "Z' ORDER BY PINUMBER"
                Rs2.Open()
                If Rs2.RecordCount = 0 Then
                    MsgBox("無此系列之文件編號 !!")
                    Rs2.Close()
                    Conn2.Close()
                    ' Rs2 and Conn2 are both closed before PiQtRcChoose is called.
                    Call PiQtRcChoose()
                Else
                    ' Four buttons share a 9600-wide strip in quarters, so Cmd012 sits at
                    ' ScrRate2*2*2400 = ScrRate2*4800. Font and sizes scale with FontRate, ScrRate
                    ' and ScrRate2.
                    For I = 10 To 13
                        Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                        Controls("Cmd0" & I).Visible = True
                        Controls("Cmd0" & I).Top = ScrRate * 0
                        Controls("Cmd0" & I).Left = ScrRate2 * (I - 10) * 9600 / 4
                        Controls("Cmd0" & I).Height = ScrRate * 400
                        Controls("Cmd0" & I).Width = ScrRate2 * 9600 / 4
                    Next
                    Controls("Cmd0" & 10).Text = "選定箭頭那筆資料"
                    Controls("Cmd0" & 11).Text = "自輸官式發票編號搜尋"
                    Controls("Cmd0" & 12).Text = "隱藏說明"
                    Controls("Cmd0" & 13).Text = "結    束"
                End If
            End If
        ElseIf VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Next Then
                If Not IsDBNull(Trim(TxtPiSeek.Text)) And IsNumeric(TxtPiSeek.Text) Then
                    Rs1.MoveFirst()
                    ' The first row's PINO seeds OCMPI so that the loop does not reopen for that
                    ' row. A blank PI number skips the first open.
                    OCMPI = Trim(Rs1.Fields("PINO").Value)
                    If Trim(OCMPI) <> "" Then Call OpenInvEachPi()
                    Do While Not Rs1.EOF
                        If ExpTableStru.MDCI = "4" Then '4
                            If VOTP1 = "INVPCNT" Then '4.1
                                Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 4)
                            Else '4.2
                                Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 4)
                            End If '4.1 ended
                        ElseIf ExpTableStru.MDCI = "3" Then '3
                            If VOTP1 = "INVPCNT" Then '3.1
                                Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 3)
                            Else '3.2
                                Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 3)
                            End If '3.1 ended
                        ElseIf ExpTableStru.MDCI = "1" Then '1
                            If VOTP1 = "INVPCNT" Then '1.1
                                Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 1)
                            Else '1.2
                                Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 1)
                            End If '1.1 ended
                        Else '2
                            If VOTP1 = "INVPCNT" Then '2.1
                                Rs1.Fields("UPINV").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 2)
                            Else '2.2
                                Rs1.Fields("UPCBC").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 2)
                            End If '2.1 ended
                        End If
                        Rs1.Update()
                        ' The PI and item keys are read after Update, from the row just written.
                        CMPI = Trim(Rs1.Fields("PINO").Value)
                        MPIN = Rs1.Fields("SRCN").Value
                        ' Rs11 is reopened only when PINO differs from the previous row's.
                        ' Consecutive rows of one PI therefore share one opened Rs11.
                        If Trim(CMPI) <> Trim(OCMPI) Then
                            OCMPI = Trim(CMPI)
                            If RsOp11 = "Y" Then
                                Rs11.Close()
                                Conn11.Close()
                            End If
                            RsOp11 = "N"
                            Call OpenInvEachPi()
                        End If
                        ' Requery refreshes Rs11 before Seek. Seek looks MPIN, taken from SRCN, up
                        ' through the ITMREC index, so Index must be set first.
                        If RsOp11 = "Y" Then
                            Rs11.Requery()
                            Rs11.Index = "ITMREC"
                            Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                        End If
                        ' AndAlso keeps Rs11.EOF from being read when RsOp11 is not "Y". A seek
                        ' with no match leaves EOF, and that item is skipped.
                        If RsOp11 = "Y" AndAlso Not Rs11.EOF Then
                            If VOTP1 = "INVPCNT" Then
                                Rs11.Fields("UPINV").Value = Rs1.Fields("UPINV").Value
                            Else
                                Rs11.Fields("UPCBC").Value = Rs1.Fields("UPCBC").Value
                            End If
                            Rs11.Update()
                        End If
                        Rs1.MoveNext()
                    Loop
                    ' Closes the last opened Rs11 and Conn11 and marks them closed.
                    If RsOp11 = "Y" Then
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                    End If
                    If VOTP1 = "INVPCNT" Then
                        MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!!")
                    Else
                        MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!!")
                    End If
                    VOTP1 = ""
                    Label10.Visible = False
                    TxtPiSeek.Visible = False
                    For I = 7 To 13
                        Controls("Cmd1" & I).Visible = True
                    Next
                Else
                    MsgBox("您沒有輸入任何數字 !!!")
                    VOTP1 = ""
                    Label10.Visible = False
                    TxtPiSeek.Visible = False
                    For I = 7 To 13
                        Controls("Cmd1" & I).Visible = True
                    Next
                End If
            End If
        ElseIf ExpTableStru.PIQT = "SASOMARK" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Next Then
                If Not IsDBNull(Trim(TxtPiSeek.Text)) And IsNumeric(TxtPiSeek.Text) Then
                    Rs1.MoveFirst()
                    OCMPI = Trim(Rs1.Fields("PIODNB").Value)
                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                    If Trim(OCMPI) <> "" Then Call OpenInvEachPi()
                    Do While Not Rs1.EOF
                        If ExpTableStru.MDCI = "4" Then '4
                            Rs1.Fields("UPBRANCH").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 4)
                        ElseIf ExpTableStru.MDCI = "3" Then '3
                            Rs1.Fields("UPBRANCH").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 3)
                        ElseIf ExpTableStru.MDCI = "1" Then '1
                            Rs1.Fields("UPBRANCH").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 1)
                        Else
                            Rs1.Fields("UPBRANCH").Value = System.Math.Round((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, 2)
                        End If
                        Rs1.Update()
                        CMPI = Trim(Rs1.Fields("PIODNB").Value)
                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        MPIN = Rs1.Fields("RCN").Value
                        ' A change of PIODNB closes Rs11 and Conn11 and opens the recordset for
                        ' the new PI.
                        If Trim(CMPI) <> Trim(OCMPI) Then
                            OCMPI = Trim(CMPI)
                            Rs11.Close()
                            Conn11.Close()
                            RsOp11 = "N"
                            Call OpenInvEachPi()
                        End If
                        ' Each row requeries Rs11 and seeks its RCN before copying UPBRANCH
                        ' across.
                        Rs11.Requery()
                        Rs11.Index = "ITMREC"
                        Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                        If Not Rs11.EOF Then
                            Rs11.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                            Rs11.Update()
                        End If
                        Rs1.MoveNext()
                    Loop
                    VOTP1 = ""
                    If RsOp11 = "Y" Then
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                    End If
                    MsgBox("算好了, 各 P/I 的 SASO 價也改好了 !!!!!!!!")
                    Label10.Visible = False
                    TxtPiSeek.Visible = False
                    ' SASO mode restores Cmd10 through Cmd15.
                    For I = 0 To 5
                        Controls("Cmd1" & I).Visible = True
                    Next
                Else
                    MsgBox("您沒有輸入任何數字 !!!")
                    VOTP1 = ""
                    Label10.Visible = False
                    TxtPiSeek.Visible = False
                    For I = 0 To 5
                        Controls("Cmd1" & I).Visible = True
                    Next
                End If
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Next Then
            Rs2.Close()
            Rs2.Source = "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER,ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM PIRECORD WHERE PINUMBER BETWEEN '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "' AND '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "Z' ORDER BY PINUMBER"
            Rs2.Open()
            If Rs2.RecordCount = 0 Then
                MsgBox("無此系列之文件編號 !!")
                Rs2.Close()
                Conn2.Close()
                Call PiQtRcChoose()
            Else
                For I = 10 To 13
                    Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                    Controls("Cmd0" & I).Visible = True
                    Controls("Cmd0" & I).Top = ScrRate * 0
                    Controls("Cmd0" & I).Left = ScrRate2 * (I - 10) * 9600 / 4
                    Controls("Cmd0" & I).Height = ScrRate * 400
                    Controls("Cmd0" & I).Width = ScrRate2 * 9600 / 4
                Next
                Controls("Cmd0" & 10).Text = "選定箭頭那筆資料"
                Controls("Cmd0" & 11).Text = "自輸官式發票編號搜尋"
                Controls("Cmd0" & 12).Text = "隱藏說明"
                Controls("Cmd0" & 13).Text = "結    束"
            End If
        End If
    End Sub
End Class
