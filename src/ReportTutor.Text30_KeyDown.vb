' Handles the entry form's commit and keyboard navigation, driven by Cmd010 clicks and by one
' KeyDown handler shared by the Text30 to Text325 boxes. Navigation finds the next box by building
' its name from the counter T1, which both handlers reset. A commit with AA = 1 looks up the
' number in Text30 in Rs2. It then either copies the matching record into form-level variables and
' calls CallPiQtFile, or calls CstmListChk and PiQtRcInput. Any other commit validates the boxes
' and calls PiQtRcAdd, or PiQtRcAmd when Para is PIR or QTR.
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Repeats the PageDown branch of Text30_KeyDown, but only when Para is neither PIR nor QTR.
    ''' For PIR or QTR a click does nothing, so PiQtRcAmd is reached only through PageDown.
    ''' </summary>
    Private Sub Cmd010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd010.Click
        If Para <> "PIR" And Para <> "QTR" Then '一般情況
            If AA = 1 Then '單一操作
                ' A blank Text30 means leave: the else branch calls CloseRsConn, closes this form
                ' and shows EXPALL.
                If Trim(Text30.Text) <> "" Then
                    '因為輸入時....於 PURCHASE INVOICE 方式及 QUOTATION 方式....若官票號碼及報價號碼所對應的的客戶及國家必需在PIQTREC內再作查檔
                    If Para = "PIR" Then If FF = "NO" Then Text30.Enabled = False
                    ' Rs2 has to be open after CallPiQtRcdFile for Requery and Seek to work.
                    ' Requery refreshes the rows, and Seek on the PINUMBER index stops on the
                    ' first row equal to the trimmed Text30, leaving EOF true when none matches.
                    CallPiQtRcdFile()
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(Text30.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs2.EOF Then
                        '以上 2個模組單一操作都做這種確定工作
                        MPUMK = Trim(Rs2.Fields("PUMRK").Value)
                        PINO = Trim(Rs2.Fields("PINUMBER").Value)
                        MCSTM = Trim(Rs2.Fields("TLE").Value)
                        MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
                        MRATE = Rs2.Fields("RATE").Value
                        MQRAT = Rs2.Fields("QRAT").Value
                        MQDLR = Rs2.Fields("QDLR").Value
                        MPTERM = Rs2.Fields("PTERM").Value
                        MPFT = Rs2.Fields("QPFT").Value
                        MDCI = Rs2.Fields("AM").Value
                        MCAC = Rs2.Fields("QCAC").Value
                        MFRT = Rs2.Fields("FREIGHT").Value
                        FRTCAC = Rs2.Fields("SHMK").Value
                        ' A blank SHMK gets a default, for example Version "CN" gives FRTCAC = "2"
                        ' and any other Version gives "1".
                        If Trim(FRTCAC) = "" Then
                            If Version = "CN" Then
                                FRTCAC = "2"
                            Else
                                FRTCAC = "1"
                            End If
                        End If
                        TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                        TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                        MODDT = Rs2.Fields("ODRDTE").Value
                        MDLDT = Rs2.Fields("DELDTE").Value
                        ' Conn2 is also closed unless GoVer is LOCAL or AZURE. Either way Rs2 is
                        ' closed and RsOp2 is set to "N", so nothing leaves this block with Rs2
                        ' open.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs2.Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        Else
                            Rs2.Close()
                            RsOp2 = "N"
                        End If
                        ' Para2 is set to "AD" just before CallPiQtFile, so this value is in place
                        ' when that call runs.
                        Para2 = "AD"
                        CallPiQtFile()
                    Else
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs2.Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        Else
                            Rs2.Close()
                            RsOp2 = "N"
                        End If
                        ' When no row matches, the same close sequence runs, then CstmListChk and
                        ' PiQtRcInput are called in that order.
                        CstmListChk()
                        PiQtRcInput()
                    End If
                Else
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            Else '非單一操作
                ' Text30, Text31 and Text32 must be non-blank, and Text37 and Text38 must be
                ' non-zero. Val returns 0 for text that does not start with a number, so "abc" in
                ' Text37 is rejected the same as "0".
                If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    ' Resetting T1 makes the next Enter or Down key start from Text30 again.
                    T1 = 0
                    PiQtRcAdd()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' T1 is used as the number n of the box Text3n that last got focus. Every branch reads it to
    ''' pick the next box, so code that moves focus elsewhere must keep it in step.
    ''' </summary>
    Private Sub Text30_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text325.KeyDown, Text324.KeyDown, Text323.KeyDown, Text322.KeyDown, Text321.KeyDown, Text320.KeyDown, Text319.KeyDown, Text318.KeyDown, Text317.KeyDown, Text316.KeyDown, Text315.KeyDown, Text314.KeyDown, Text313.KeyDown, Text312.KeyDown, Text311.KeyDown, Text310.KeyDown, Text39.KeyDown, Text38.KeyDown, Text37.KeyDown, Text36.KeyDown, Text35.KeyDown, Text34.KeyDown, Text33.KeyDown, Text32.KeyDown, Text31.KeyDown, Text30.KeyDown
        T1 = T1
        If Para <> "PIR" And Para <> "QTR" Then '一般情況
            If AA = 1 Then
                If e.KeyCode = Keys.Enter Then
                    ' With AA = 1, Enter only toggles between Text30 and Text31, with T1 swapping
                    ' between 0 and 1.
                    If T1 < 1 Then
                        Text31.Focus()
                        T1 = 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' PageDown repeats the Cmd010_Click lookup step for step. A change to one needs
                ' the same change in the other.
                If e.KeyCode = Keys.PageDown Then
                    T1 = 0
                    If Trim(Text30.Text) <> "" Then
                        '因為輸入時....於 PURCHASE INVOICE 方式及 QUOTATION 方式....若官票號碼及報價號碼所對應的的客戶及國家必需在PIQTREC內再作查檔
                        If Para = "PIR" Then If FF = "NO" Then Text30.Enabled = False
                        CallPiQtRcdFile()
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(Text30.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs2.EOF Then
                            '以上 2個模組單一操作都做這種確定工作
                            MPUMK = Trim(Rs2.Fields("PUMRK").Value)
                            PINO = Trim(Rs2.Fields("PINUMBER").Value)
                            MCSTM = Trim(Rs2.Fields("TLE").Value)
                            MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
                            MRATE = Rs2.Fields("RATE").Value
                            MQRAT = Rs2.Fields("QRAT").Value
                            MQDLR = Rs2.Fields("QDLR").Value
                            MPTERM = Rs2.Fields("PTERM").Value
                            MPFT = Rs2.Fields("QPFT").Value
                            MDCI = Rs2.Fields("AM").Value
                            MCAC = Rs2.Fields("QCAC").Value
                            MFRT = Rs2.Fields("FREIGHT").Value
                            FRTCAC = Rs2.Fields("SHMK").Value
                            If Trim(FRTCAC) = "" Then
                                If Version = "CN" Then
                                    FRTCAC = "2"
                                Else
                                    FRTCAC = "1"
                                End If
                            End If
                            TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                            TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                            MODDT = Rs2.Fields("ODRDTE").Value
                            MDLDT = Rs2.Fields("DELDTE").Value
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Rs2.Close()
                                Conn2.Close()
                                RsOp2 = "N"
                            Else
                                Rs2.Close()
                                RsOp2 = "N"
                            End If
                            Para2 = "AD"
                            CallPiQtFile()
                        Else
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Rs2.Close()
                                Conn2.Close()
                                RsOp2 = "N"
                            Else
                                Rs2.Close()
                                RsOp2 = "N"
                            End If
                            CstmListChk()
                            PiQtRcInput()
                        End If
                    Else
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
            Else
                If e.KeyCode = Keys.Enter Then
                    ' The next box is found by name, for example T1 = 9 gives "Text3" & "10" =
                    ' "Text310". Enter after T1 reaches 20 wraps back to Text30, so boxes above
                    ' Text320 are never reached this way.
                    If T1 < 20 Then
                        Controls("Text3" & CStr(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Up walks T1 back down one step at a time and stays on Text30 once T1 is 0.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Controls("Text3" & CStr(T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Down stops at Text320 instead of wrapping, keeping T1 at 20.
                If e.KeyCode = Keys.Down Then
                    If T1 < 20 Then
                        Controls("Text3" & CStr(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text320.Focus()
                        T1 = 20
                    End If
                End If
                ' Commits new entries through PiQtRcAdd only after the same five checks as
                ' Cmd010_Click.
                If e.KeyCode = Keys.PageDown Then
                    T1 = 0
                    If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
                        MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                    Else
                        T1 = 0
                        PiQtRcAdd()
                    End If
                End If
            End If
        Else
            ' When Para is PIR or QTR the AA setting is ignored, and Enter, Up and Down behave as
            ' in the branch above.
            If e.KeyCode = Keys.Enter Then
                If T1 < 20 Then
                    Controls("Text3" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text3" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 20 Then
                    Controls("Text3" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text320.Focus()
                    T1 = 20
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' Timer1 is stopped and disabled before the checks, so it stays off even when the
                ' message box rejects the input.
                Timer1.Stop()
                Timer1.Enabled = False
                T1 = 0
                If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    T1 = 0
                    ' Existing PIR and QTR entries are saved through PiQtRcAmd, where the other
                    ' branches use PiQtRcAdd.
                    PiQtRcAmd()
                End If
            End If
        End If
    End Sub

End Class
