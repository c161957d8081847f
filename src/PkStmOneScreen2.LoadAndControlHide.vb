' Builds and resets the packing screen of this form and releases its database handles. On load,
' ControlHide runs once with FormBgn set to "Y", which hides and re-fonts the controls and does
' one-time setup. The form is then sized, and Cmd0Trn picks the next step. When Cmd0Trn is "2",
' the PI record is looked up in PIRECORD, its header values are copied into shared fields, and the
' packing views are shown. Otherwise PI and PK state is cleared and the main view is shown.
' CloseRsConn closes only the numbered recordset and connection pairs whose RsOp flag is "Y".
Imports ADODB
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    '顯示起始畫面控制項
#Disable Warning BC42105 ' 函式結尾處未傳回值
#Disable Warning BC42105 ' 函式結尾處未傳回值
    ''' <summary>
    ''' Hides each control and resets its font to 細明體 at FontRate times 9 points, so a FontRate of
    ''' 1.2 gives 10.8 point. The two FormBgn blocks run only while the flag is "Y", so a later call
    ''' does not add another set of labels.
    ''' </summary>
    Public Sub ControlHide()
        PanelRs1Pk.Visible = False
        PanelRs1Pk.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        PanelRs5Pi.Visible = False
        PanelRs5Pi.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        PanelText1.Visible = False
        PanelText1.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        PanelExplain.Visible = False
        PanelExplain.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        DGd1.Visible = False
        DGd1.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnMainPi.Visible = False
        BtnMainPi.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        LabelNowPi.Visible = False
        LabelNowPi.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        LabelBth.Visible = False
        LabelBth.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        LabelNowPk.Visible = False
        LabelNowPk.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnShowPi.Visible = False
        BtnShowPi.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnShowPk.Visible = False
        BtnShowPk.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnEnd.Visible = False
        BtnEnd.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        DGd2.Visible = False
        DGd2.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnRs2Up.Visible = False
        BtnRs2Up.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        BtnRs2Down.Visible = False
        BtnRs2Down.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        LabelRs2Seek.Visible = False
        LabelRs2Seek.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        TextRs2Seek.Visible = False
        TextRs2Seek.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        LabelRs2Exp.Visible = False
        LabelRs2Exp.Font = New System.Drawing.Font("細明體", (FontRate * 9))
        DGd5.Visible = False
        DGd5.Font = New System.Drawing.Font("細明體", (FontRate * 9))

        ' Creates the 20 LblExp labels and adds them to the form. It also blanks TxtExplain0
        ' through TxtExplain19, so PanelExplain must hold controls with exactly those names or the
        ' lookup fails.
        If FormBgn = "Y" Then
            Dim I As Integer
            For I = 0 To 19
                LblExp(I) = New System.Windows.Forms.Label
                Me.Controls.Add(LblExp(I))
                LblExp(I).Visible = False
                LblExp(I).ForeColor = System.Drawing.Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), System.Drawing.FontStyle.Bold)
                PanelExplain.Controls("TxtExplain" & I).Text = ""
            Next I
        End If

        If FormBgn = "Y" Then
            ' A CaseType of "RT" selects customer-record input (CSREC) and the second radio
            ' button. Any other value selects item input (ITM).
            If CaseType = "RT" Then
                ItmOrCsRec = "CSREC"
                RdBtnInput1.Checked = True
            Else
                ItmOrCsRec = "ITM"
                RdBtnInput0.Checked = True
            End If
            Dim I As Integer
            ' The names are built by concatenation, so I = 10 gives "Text110" and not "Text1"
            ' followed by 10. Both panels need Text10 through Text110.
            For I = 0 To 10
                PanelText1.Controls("Text1" & I).Text = ""
                PanelText2.Controls("Text2" & I).Text = ""
            Next I
        End If

        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False
        FramePkgNo.Visible = False
        FrameRest.Visible = False

        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False
        BtnMerge.Visible = False
        BtnMerge.Font = New System.Drawing.Font("細明體", (FontRate * 9))
    End Sub
#Enable Warning BC42105 ' 函式結尾處未傳回值
#Enable Warning BC42105 ' 函式結尾處未傳回值

    ''' <summary>
    ''' For each of the 20 slots whose flag is "Y", closes the recordset before its connection and
    ''' clears the flag. A repeated call therefore skips slots that are already closed.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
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
    ''' Seeks PINO in the PIRECORD table and replaces null fields. It copies the header values into
    ''' the M* fields, defaults SHMK, and saves the record. A missing PI closes this form and
    ''' returns to EXPALL.
    ''' </summary>
    Sub CallPiRcPkfileForCmd0Trn2() '找尋PI單最後一筆結餘PK入MAP
        Para = "PKAM"

        PINO = PINO
        PKNO = PKNO
        ChangePkBth = "N"

        ChosePkBth.BackColor = System.Drawing.Color.Yellow
        ' Shows only the first character of PKNO. An empty PKNO yields an empty caption.
        ChosePkBth.Text = Mid(PKNO, 1, 1)
        ' Outside LOCAL and AZURE, this opens the Jet database file directly. For LOCAL and AZURE
        ' nothing is opened here, so Rs2 must already be open on the same index before the Seek
        ' below.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New Connection
            Rs2 = New Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")

            ' ADO Seek works only with a server-side cursor, a table opened with adCmdTableDirect,
            ' and Index set, which is why these three settings are made together here.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else


        End If

        ' Seek looks for an exact key match. When PINO is not found, EOF becomes True and the else
        ' branch runs.
        Rs2.Seek(PINO)
        If Rs2.EOF = False Then
            Dim I As Integer
            ' Null fields are filled in the record itself, with "" for type 202 (adVarWChar) and 0
            ' for every other type. The Update below saves these values, so later reads never see
            ' DBNull.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I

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
            ' A blank SHMK defaults to "2" when Version is "CN" and to "1" otherwise. The same
            ' value is written to the record and to FRTCAC.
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
            ' Saves both the null replacements and any SHMK default to PIRECORD.
            Rs2.Update()

            If ChangePkBth = "Y" Then
                Call PkBthChoose()
                ChangePkBth = ""
            Else
                ' The finished-item list is loaded first, then the main view and the current PK
                ' are shown in that order.
                Call CallRs5PiFile() '直接出現完工品項清單框
                Call ShowMain()
                Call ShowNowPkOnly()

            End If

        Else
            ' Conn2 is closed only in the case where this method opened it. The flag is set to
            ' "N", which CloseRsConn also skips because it tests only for "Y".
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' FormBgn is "Y" only during this one ControlHide call, so the one-time setup in ControlHide
    ''' never repeats on later calls.
    ''' </summary>
    Private Sub PkStmOneScreen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"

        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.AutoSize = False
        Me.AutoScroll = True

        Me.Top = 0
        Me.Left = 0
        ' Scales the form size by the screen ratios. For example, ScrRate 0.1 gives a height of
        ' 800 pixels.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000

        Text20ClickTimes = 0
        ' When Cmd0Trn is "2", the PINO and PKNO already set by the caller are kept and that PI is
        ' opened directly. Any other value clears the PI and PK state and shows the main view.
        If Cmd0Trn = "2" Then
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            Call CallPiRcPkfileForCmd0Trn2()

        Else

            WrongQty = ""
            PINO = ""
            PKNO = ""
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            BeginEndMerge = "N"
            ChangePkBth = ""
            Call ShowMain()

        End If
    End Sub


End Class
