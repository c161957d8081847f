' Looks up, adds and amends records keyed by the number typed in Text30, driven by the mode held
' in Para and AA. When Para is neither "PIR" nor "QTR" and AA is 1, the number is sought in Rs2. A
' match has its fields copied into shared variables before CallPiQtFile runs with Para2 = "AD"; a
' miss leads to CstmListChk and then PiQtRcInput. With AA not 1 the boxes are validated and
' PiQtRcAdd is called, and in the PIR/QTR modes validation leads to PiQtRcAmd. T1 holds the index
' of the focused box in the Text3n series; the button and PageDown run duplicated logic, so both
' copies must change together.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button counterpart of PageDown in Text30_KeyDown, taking the same branches for the same Para
    ''' and AA state, but it neither moves focus nor stops Timer1.
    ''' </summary>
    Private Sub Cmd010_Click(sender As Object, e As EventArgs) Handles Cmd010.Click
        If Para <> "PIR" And Para <> "QTR" Then
            If AA = 1 Then
                ' A blank number leaves nothing to look up, so the Else below closes the form and
                ' control returns to EXPALL.
                If Trim(Text30.Text) <> "" Then
                    If Para = "PIR" Then
                        If FF = "NO" Then
                            Text30.Enabled = False
                        End If
                    End If
                    ' DontDoNow = "Y" after this call means abandon; the flag is cleared before
                    ' closing so the next opening of the form does not exit at once.
                    Call CallPiQtRcdFile()
                    If DontDoNow = "Y" Then '查得資料不對, 退出
                        Call CloseRsConn()
                        DontDoNow = ""
                        Close()
                        EXPALL.Show()
                        Exit Sub
                    Else
                        ' Requery refreshes Rs2 before the indexed Seek on PINUMBER; a Seek with
                        ' no matching row leaves EOF true, which selects the new-entry path below.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(Text30.Text))
                        If Rs2.EOF = False Then
                            ' For an existing record, every needed field is read into the shared
                            ' variables here, while Rs2 is still open, since it is closed a few
                            ' steps later.
                            MPUMK = Trim(Rs2.Fields("PUMRK").Value) '報價備忘
                            PINO = Trim(Rs2.Fields("PINUMBER").Value) '官票號碼
                            MCSTM = Trim(Rs2.Fields("TLE").Value) '客戶名稱
                            MCNTY = Trim(Rs2.Fields("COUNTRY").Value) '國別
                            MRATE = Rs2.Fields("RATE").Value '原始匯率
                            MQRAT = Rs2.Fields("QRAT").Value '報價匯率
                            MQDLR = Rs2.Fields("QDLR").Value '報價外幣
                            MPTERM = Rs2.Fields("PTERM").Value '價格條件
                            MPFT = Rs2.Fields("QPFT").Value '付款年期
                            MDCI = Rs2.Fields("AM").Value '更變金額
                            MCAC = Rs2.Fields("QCAC").Value '客戶加減
                            MFRT = Rs2.Fields("FREIGHT").Value '運費
                            FRTCAC = Rs2.Fields("SHMK").Value
                            ' Worked case: SHMK blank and Version = "CN" gives FRTCAC "2", any
                            ' other Version gives "1", and a non-blank SHMK is kept as read.
                            If Trim(FRTCAC) = "" Then '得到運費的FLAG
                                If Version = "CN" Then
                                    FRTCAC = "2" '大陸
                                Else
                                    FRTCAC = "1" '非大陸
                                End If
                            End If
                            TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                            TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                            MODDT = Rs2.Fields("ODRDTE").Value '訂單日期
                            MDLDT = Rs2.Fields("DELDTE").Value '交貨日期

                            ' Outside the LOCAL and AZURE settings Conn2 is closed along with the
                            ' recordset; in those two settings only Rs2 closes. RsOp2 = "N"
                            ' records that Rs2 is closed in both cases.
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Rs2.Close()
                                Conn2.Close()
                                RsOp2 = "N"
                            Else
                                Rs2.Close()
                                RsOp2 = "N"
                            End If

                            ' Para2 is set to "AD" just before CallPiQtFile, so that value is in
                            ' place when the call starts.
                            Para2 = "AD"
                            Call CallPiQtFile()
                        Else
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Rs2.Close()
                                Conn2.Close()
                                RsOp2 = "N"
                            Else
                                Rs2.Close()
                                RsOp2 = "N"
                            End If
                            ' No match means the number is new, so the customer list check runs
                            ' first and then entry of a new record begins.
                            Call CstmListChk()
                            Call PiQtRcInput()
                        End If
                    End If
                Else
                    Call CloseRsConn()
                    Close()
                    EXPALL.Show()
                    Exit Sub
                End If
            Else
                ' The two rate boxes are read with Val, so a blank rate counts as 0. Or does
                ' not short-circuit, so every box in this test is read.
                If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or _
                       Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or _
                       Val(Trim(Text38.Text)) = 0 Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    ' T1 is reset to 0 so key navigation starts again at Text30 after the add.
                    T1 = 0
                    Call PiQtRcAdd()
                End If
            End If
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Shared by the Text3n boxes. T1 is not taken from sender; it is the index this handler last
    ''' focused, so it follows only the keys handled here.
    ''' </summary>
    Private Sub Text30_KeyDown(sender As Object, e As KeyEventArgs) Handles Text325.KeyDown, _
                Text39.KeyDown, _
                Text38.KeyDown, Text37.KeyDown, Text35.KeyDown, Text36.KeyDown, Text34.KeyDown, _
                Text30.KeyDown, Text31.KeyDown, Text32.KeyDown, Text33.KeyDown, Text311.KeyDown, _
                Text312.KeyDown, Text313.KeyDown, Text314.KeyDown, Text316.KeyDown, Text317.KeyDown, _
                Text318.KeyDown, Text319.KeyDown, Text310.KeyDown, Text315.KeyDown, Text324.KeyDown, _
                Text323.KeyDown, Text320.KeyDown, Text321.KeyDown, Text322.KeyDown
        T1 = T1

        If Para <> "PIR" And Para <> "QTR" Then
            If AA = 1 Then
                ' In lookup mode Enter only toggles focus between Text30 (T1 = 0) and Text31 (T1 =
                ' 1).
                If e.KeyCode = Keys.Enter Then
                    If T1 < 1 Then
                        Text31.Focus()
                        T1 = 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' PageDown repeats the Cmd010 lookup path; T1 is reset to 0 first, so a later
                ' Enter goes to Text31.
                If e.KeyCode = Keys.Next Then   'pagedown
                    T1 = 0
                    If Trim(Text30.Text) <> "" Then
                        If Para = "PIR" Then
                            If FF = "NO" Then
                                Text30.Enabled = False
                            End If
                        End If
                        Call CallPiQtRcdFile()
                        If DontDoNow = "Y" Then '查得資料不對, 退出
                            Call CloseRsConn()
                            DontDoNow = ""
                            Close()
                            EXPALL.Show()
                            Exit Sub
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(Text30.Text))
                            If Rs2.EOF = False Then
                                MPUMK = Trim(Rs2.Fields("PUMRK").Value) '報價備忘
                                PINO = Trim(Rs2.Fields("PINUMBER").Value) '官票號碼
                                MCSTM = Trim(Rs2.Fields("TLE").Value) '客戶名稱
                                MCNTY = Trim(Rs2.Fields("COUNTRY").Value) '國別
                                MRATE = Rs2.Fields("RATE").Value '原始匯率
                                MQRAT = Rs2.Fields("QRAT").Value '報價匯率
                                MQDLR = Rs2.Fields("QDLR").Value '報價外幣
                                MPTERM = Rs2.Fields("PTERM").Value '價格條件
                                MPFT = Rs2.Fields("QPFT").Value '付款年期
                                MDCI = Rs2.Fields("AM").Value '更變金額
                                MCAC = Rs2.Fields("QCAC").Value '客戶加減
                                MFRT = Rs2.Fields("FREIGHT").Value '運費
                                FRTCAC = Rs2.Fields("SHMK").Value
                                If Trim(FRTCAC) = "" Then '得到運費的FLAG
                                    If Version = "CN" Then
                                        FRTCAC = "2" '大陸
                                    Else
                                        FRTCAC = "1" '非大陸
                                    End If
                                End If
                                TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                                TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                                MODDT = Rs2.Fields("ODRDTE").Value '訂單日期
                                MDLDT = Rs2.Fields("DELDTE").Value '交貨日期

                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                    Rs2.Close()
                                    Conn2.Close()
                                    RsOp2 = "N"
                                Else
                                    Rs2.Close()
                                    RsOp2 = "N"
                                End If

                                Para2 = "AD"
                                Call CallPiQtFile()
                            Else
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                    Rs2.Close()
                                    Conn2.Close()
                                    RsOp2 = "N"
                                Else
                                    Rs2.Close()
                                    RsOp2 = "N"
                                End If
                                Call CstmListChk()
                                Call PiQtRcInput()
                            End If
                        End If
                    Else
                        Call CloseRsConn()
                        Close()
                        EXPALL.Show()
                        Exit Sub
                    End If
                End If
            Else
                ' Enter focuses the box named "Text3" & (T1 + 1); for example T1 = 9 focuses
                ' Text310 and sets T1 = 10. At T1 = 20 (Text320) it wraps back to Text30.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 20 Then
                        Me.Controls("Text3" & CInt(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Up stops at Text30 instead of wrapping; for example T1 = 10 moves focus to
                ' Text39.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text3" & CInt(T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Down stops at Text320 (T1 = 20) instead of wrapping the way Enter does.
                If e.KeyCode = Keys.Down Then
                    If T1 < 20 Then
                        Me.Controls("Text3" & CInt(T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text320.Focus()
                        T1 = 20
                    End If
                End If
                ' Same check as Cmd010 before PiQtRcAdd. Val reads a blank or "abc" as 0 and
                ' "1.5x" as 1.5, so only the first two rates are rejected.
                If e.KeyCode = Keys.Next Then
                    T1 = 0
                    If Trim(Text30.Text) = "" Or _
                        Trim(Text31.Text) = "" Or _
                        Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or _
                        Val(Trim(Text38.Text)) = 0 Then
                        MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                    Else
                        T1 = 0
                        Call PiQtRcAdd()
                    End If
                End If
            End If
        Else
            ' In the PIR and QTR modes navigation works the same way, but PageDown amends the
            ' record through PiQtRcAmd instead of adding one.
            If e.KeyCode = Keys.Enter Then
                If T1 < 20 Then
                    Me.Controls("Text3" & CInt(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text3" & CInt(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 20 Then
                    Me.Controls("Text3" & CInt(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text320.Focus()
                    T1 = 20
                End If
            End If
            If e.KeyCode = Keys.Next Then
                ' Timer1 is stopped and disabled before validation, so it stays off even when the
                ' message box rejects the input.
                Timer1.Stop()
                Timer1.Enabled = False
                T1 = 0
                If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or _
                    Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or _
                    Val(Trim(Text38.Text)) = 0 Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    T1 = 0
                    Call PiQtRcAmd()
                End If
            End If
        End If
    End Sub
End Class
