' Drives an entry form whose text boxes, from Text30 through Text320, are filled in order, with
' Para and AA choosing among three modes. When Para is neither PIR nor QTR and AA is 1, the form
' looks up the number typed in Text30 and hands the record on to CallPiQtFile or PiQtRcInput. When
' Para is neither and AA is not 1, the fields are checked and PiQtRcAdd is called. When Para is
' PIR or QTR, the checked fields go to PiQtRcAmd instead. The key handler and Cmd010 share T1 as
' the index of the current box, and both reset it to 0 before saving.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Core
Imports System.Threading
Imports System.Data.SqlClient
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button counterpart of PageDown in Text30_KeyDown for the two non-PIR/QTR modes, using the
    ''' same lookup and the same checks. It does nothing when Para is PIR or QTR, so in that mode
    ''' saving happens only through the keyboard.
    ''' </summary>
    Private Sub Cmd010_Click(sender As Object, e As EventArgs) Handles Cmd010.Click
        If Para <> "PIR" And Para <> "QTR" Then
            ' AA = 1 is lookup mode: Text30 holds a number to find. Any other AA value means a new
            ' record is being keyed in.
            If AA = 1 Then
                ' A blank Text30 is taken as a request to leave: the else branch closes the data
                ' objects and returns to EXPALL.
                If Trim(Text30.Text) <> "" Then
                    If Para = "PIR" Then
                        If FF = "NO" Then
                            Text30.Enabled = False
                        End If
                    End If
                    CallPiQtRcdFile()
                    ' DontDoNow = "Y" after CallPiQtRcdFile stops the lookup. The flag is cleared
                    ' before leaving so it cannot block the next call, and Exit Sub keeps the code
                    ' below from using Rs2 after CloseRsConn.
                    If ExpTableStru.DontDoNow = "Y" Then
                        CloseRsConn()
                        ExpTableStru.DontDoNow = ""
                        Me.Close()
                        EXPALL.Show()
                        Exit Sub
                    End If
                    ' Requery refreshes Rs2 so recently saved records can be found. Seek only
                    ' works after Index names the key, so Index must be set before Seek, and the
                    ' key is matched against the trimmed text.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(Text30.Text))
                    ' EOF stays False only when Seek found a matching PINUMBER, so the field reads
                    ' below always come from the matched row.
                    If Rs2.EOF = False Then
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
                        ' An empty SHMK value is replaced by a default freight code that depends
                        ' on Version: "2" when Version is "CN" and "1" otherwise.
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
                        ' Conn2 is closed only when GoVer is neither LOCAL nor AZURE; in those two
                        ' cases only the recordset is closed and the connection is left open. In
                        ' both cases RsOp2 is set to "N" together with closing Rs2.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs2.Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        Else
                            Rs2.Close()
                            RsOp2 = "N"
                        End If
                        ' Para2 = "AD" is set just before CallPiQtFile, so that call sees it for a
                        ' found record.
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
            Else
                ' Saving needs Text30, Text31 and Text32 to be non-blank, and Val of Text37 and of
                ' Text38 to be non-zero. Val turns non-numeric text into 0, so "abc" also fails.
                ' The message lists these three rules.
                If (Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "") Or (Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0) Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    ' T1 is reset so that keyboard navigation starts again from Text30 after the
                    ' add.
                    T1 = 0
                    PiQtRcAdd()
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' One handler serves all the Text3x boxes, so it does not use sender. T1 alone tells it which
    ''' box is current, and it is kept up to date only by the focus moves made here.
    ''' </summary>
    Private Sub Text30_KeyDown(sender As Object, e As KeyEventArgs) Handles Text30.KeyDown, Text31.KeyDown, Text32.KeyDown, Text33.KeyDown, Text34.KeyDown, Text35.KeyDown, Text36.KeyDown, Text37.KeyDown, Text38.KeyDown, Text39.KeyDown, Text310.KeyDown, Text311.KeyDown, Text312.KeyDown, Text313.KeyDown, Text314.KeyDown, Text315.KeyDown, Text316.KeyDown, Text317.KeyDown, Text318.KeyDown, Text319.KeyDown, Text320.KeyDown, Text321.KeyDown, Text322.KeyDown, Text323.KeyDown, Text324.KeyDown, Text325.KeyDown
        T1 = T1
        If Para <> "PIR" And Para <> "QTR" Then
            If AA = 1 Then
                ' In lookup mode Enter only switches between Text30 and Text31; T1 flips between 0
                ' and 1.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 1 Then
                        Text31.Focus()
                        T1 = 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If

                End If

                ' PageDown repeats the Cmd010 lookup step for step, so any change to one should be
                ' made to the other.
                If e.KeyCode = Keys.PageDown Then
                    T1 = 0
                    If Trim(Text30.Text) <> "" Then
                        If Para = "PIR" Then
                            If FF = "NO" Then
                                Text30.Enabled = False
                            End If
                        End If
                        CallPiQtRcdFile()
                        If ExpTableStru.DontDoNow = "Y" Then
                            CloseRsConn()
                            ExpTableStru.DontDoNow = ""
                            Me.Close()
                            EXPALL.Show()
                            Exit Sub
                        End If
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(Text30.Text))
                        If Rs2.EOF = False Then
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
                            ' The same close-down rule as the button: Conn2 stays open for LOCAL
                            ' and AZURE.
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

                ' In entry mode Enter moves forward through 21 boxes, indexes 0 to 20, and wraps
                ' from Text320 back to Text30. Text321 to Text325 share this handler but are never
                ' reached by these moves.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 20 Then
                        ' + binds tighter than &, so T1 + 1 is added before the name is built. For
                        ' example, T1 = 9 gives "Text3" & 10 = "Text310", and T1 becomes 10.
                        Controls("Text3" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Up goes back one box, for example T1 = 10 gives Text39, and it stays on Text30
                ' at index 0 rather than wrapping.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Controls("Text3" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text30.Focus()
                        T1 = 0
                    End If
                End If
                ' Down works like Enter, except that at index 20 it stays on Text320 instead of
                ' wrapping to Text30.
                If e.KeyCode = Keys.Down Then
                    If T1 < 20 Then
                        Controls("Text3" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text320.Focus()
                        T1 = 20
                    End If
                End If
                ' T1 is reset before the check, so navigation starts from Text30 whether or not
                ' the add goes ahead.
                If e.KeyCode = Keys.PageDown Then
                    T1 = 0
                    If (Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "") Or (Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0) Then
                        MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                    Else
                        T1 = 0
                        PiQtRcAdd()
                    End If
                End If
            End If

        Else

            ' For PIR and QTR, Enter, Up and Down move through the boxes exactly as in entry mode;
            ' only PageDown is different.
            If e.KeyCode = Keys.Enter Then
                If T1 < 20 Then
                    Controls("Text3" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text3" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 20 Then
                    Controls("Text3" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text320.Focus()
                    T1 = 20
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' Timer1 is stopped and disabled before the check, so it stays off even when the
                ' check fails and nothing is saved.
                Timer1.Stop()
                Timer1.Enabled = False
                T1 = 0
                If (Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "") Or (Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0) Then
                    MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
                Else
                    T1 = 0
                    ' With Para PIR or QTR, valid input is saved through PiQtRcAmd rather than
                    ' PiQtRcAdd.
                    PiQtRcAmd()
                End If
            End If
        End If

    End Sub

End Class
