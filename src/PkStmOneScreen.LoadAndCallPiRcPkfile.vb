' Sets up a form that shows one PI record with its packing data. On load it hides and rescales its
' controls, creates a set of explanation labels only on that first pass, and sizes itself from the
' screen ratios. It then either opens the PI record at once or resets its working values and shows
' the main view. Opening a record seeks PIRECORD by PI number through a Jet recordset held in Rs2,
' replaces null fields, copies the values into shared form variables and passes control to the
' display routines. CloseRsConn releases whichever of the twenty recordset and connection pairs
' are flagged as open.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the main controls and resets each font to FontRate times 9 points, so a FontRate of
    ''' 1.2 gives 10.8-point text. Because the fonts are rebuilt on every call, a change to FontRate
    ''' takes effect the next time this runs.
    ''' </summary>
    Public Sub ControlHide()
        PanelRs1Pk.Visible = False
        PanelRs1Pk.Font = New Font("細明體", FontRate * 9)
        PanelRs5Pi.Visible = False
        PanelRs5Pi.Font = New Font("細明體", FontRate * 9)
        PanelText1.Visible = False
        PanelText1.Font = New Font("細明體", FontRate * 9)
        PanelExplain.Visible = False
        PanelExplain.Font = New Font("細明體", FontRate * 9)
        DGd1.Visible = False
        DGd1.Font = New Font("細明體", FontRate * 9)
        BtnMainPi.Visible = False
        BtnMainPi.Font = New Font("細明體", FontRate * 9)
        LabelNowPi.Visible = False
        LabelNowPi.Font = New Font("細明體", FontRate * 9)
        LabelBth.Visible = False
        LabelBth.Font = New Font("細明體", FontRate * 9)
        LabelNowPk.Visible = False
        LabelNowPk.Font = New Font("細明體", FontRate * 9)
        BtnShowPi.Visible = False
        BtnShowPi.Font = New Font("細明體", FontRate * 9)
        BtnShowPk.Visible = False
        BtnShowPk.Font = New Font("細明體", FontRate * 9)
        BtnEnd.Visible = False
        BtnEnd.Font = New Font("細明體", FontRate * 9)
        DGd2.Visible = False
        DGd2.Font = New Font("細明體", FontRate * 9)
        BtnRs2Up.Visible = False
        BtnRs2Up.Font = New Font("細明體", FontRate * 9)
        BtnRs2Down.Visible = False
        BtnRs2Down.Font = New Font("細明體", FontRate * 9)
        LabelRs2Seek.Visible = False
        LabelRs2Seek.Font = New Font("細明體", FontRate * 9)
        TextRs2Seek.Visible = False
        TextRs2Seek.Font = New Font("細明體", FontRate * 9)
        LabelRs2Exp.Visible = False
        LabelRs2Exp.Font = New Font("細明體", FontRate * 9)
        DGd5.Visible = False
        DGd5.Font = New Font("細明體", FontRate * 9)
        ' The twenty explanation labels are created and added to the form only while FormBgn is
        ' "Y". The Load handler sets it just for its own call, so later calls do not add duplicate
        ' labels.
        If FormBgn = "Y" Then
            For i As Integer = 0 To 19
                LblExp(i) = New Label()
                Me.Controls.Add(LblExp(i))
                LblExp(i).Visible = False
                LblExp(i).ForeColor = Color.Blue
                LblExp(i).Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Next
        End If
        ' These controls are only hidden and keep their current font, except BtnMerge.
        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False
        FramePkgNo.Visible = False
        FrameRest.Visible = False
        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False
        BtnMerge.Visible = False
        BtnMerge.Font = New Font("細明體", FontRate * 9)
    End Sub
    ''' <summary>
    ''' Closes each pair whose RsOp flag is exactly "Y" and then clears the flag. Pairs that were
    ''' never opened, or whose flag holds "N", are skipped, so calling this twice closes nothing the
    ''' second time.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            ' The recordset is closed before the connection it was opened on.
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
        If RsOp11 = "Y" Then
            Rs11.Close()
            Conn11.Close()
            RsOp11 = ""
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            Conn12.Close()
            RsOp12 = ""
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            Conn13.Close()
            RsOp13 = ""
        End If
        If RsOp14 = "Y" Then
            Rs14.Close()
            Conn14.Close()
            RsOp14 = ""
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            Conn15.Close()
            RsOp15 = ""
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            Conn16.Close()
            RsOp16 = ""
        End If
        If RsOp17 = "Y" Then
            Rs17.Close()
            Conn17.Close()
            RsOp17 = ""
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            Conn18.Close()
            RsOp18 = ""
        End If
        If RsOp19 = "Y" Then
            Rs19.Close()
            Conn19.Close()
            RsOp19 = ""
        End If
        If RsOp20 = "Y" Then
            Rs20.Close()
            Conn20.Close()
            RsOp20 = ""
        End If
    End Sub
    ''' <summary>
    ''' Loads the PI record named by PINO and marks the batch selector with the first character of
    ''' PKNO.
    ''' </summary>
    Public Sub CallPiRcPkfileForCmd0Trn2()
        Para = "PKAM"
        PINO = PINO
        PKNO = PKNO
        ChangePkBth = "N"
        ChosePkBth.BackColor = Color.Yellow
        ChosePkBth.Text = Mid(PKNO, 1, 1)
        ' The PIRECORD database is opened here only outside the LOCAL and AZURE modes. In those
        ' modes the branch is empty, so Rs2 must already be open and indexed when the seek below
        ' runs.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            ' The arguments are keyset cursor (1), optimistic locking (3) and table-direct access
            ' (512). With the server-side cursor and the PINUMBER index, these allow Seek instead
            ' of a query.
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            RsOp2 = "Y"
        Else

        End If
        ' Moves to the first record whose PINUMBER equals PINO. If none matches, the recordset is
        ' left at EOF.
        Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs2.EOF Then
            For i As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(i).Value) = True Then
                    ' Null fields of type 202 (variable-length Unicode text) become an empty
                    ' string, and all others become 0. This lets the string and numeric copies
                    ' below read values without null checks.
                    If Rs2.Fields(i).Type = 202 Then
                        Rs2.Fields(i).Value = ""
                    Else
                        Rs2.Fields(i).Value = 0
                    End If
                End If
            Next
            If ChangePkBth = "Y" Then
                HeadPino = Rs2.Fields("PINUMBER").Value
            End If
            PINO = Rs2.Fields("PINUMBER").Value
            MCSODR = Rs2.Fields("CSODR").Value
            OPINO = Rs2.Fields("PINUMBER").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value
            MQDLR = Rs2.Fields("QDLR").Value
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = Rs2.Fields("PTERM").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MINS = Rs2.Fields("INSUR").Value
            ' A blank SHMK is given a default of "2" in the CN version and "1" otherwise. The
            ' default is written back to the record and also kept in FRTCAC.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' Saves both the null replacements and any SHMK default to the database.
            Rs2.Update()
            If ChangePkBth = "Y" Then
                PkBthChoose()
                ChangePkBth = ""
            Else
                CallRs5PiFile()
                ShowMain()
                ShowNowPkOnly()
            End If
        Else
            ' No matching PI was found. The connection is closed only in the modes where this
            ' method opened it, and RsOp2 becomes "N" so CloseRsConn skips the pair. The form then
            ' closes and EXPALL is shown again.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub PkStmOneScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        ' FormBgn is "Y" only for this one ControlHide call, which limits label creation to form
        ' load.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        AutoSize = False
        AutoScroll = True
        Top = 0
        Left = 0
        ' The size scales with the screen ratios, so a ScrRate of 0.1 gives a height of 800.
        Height = ScrRate * 8000
        Width = ScrRate2 * 10000
        ' When Cmd0Trn is "2", the PI set in PINO and PKNO is opened directly. Otherwise PINO,
        ' PKNO and the merge and batch flags are cleared before the main view is shown.
        If Cmd0Trn = "2" Then
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            CallPiRcPkfileForCmd0Trn2()
        Else
            WrongQty = ""
            PINO = ""
            PKNO = ""
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            BeginEndMerge = "N"
            ChangePkBth = ""
            ShowMain()
        End If
    End Sub

End Class
