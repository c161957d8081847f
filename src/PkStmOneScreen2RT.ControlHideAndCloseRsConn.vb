' Resets this form's screen and releases its database handles, using state shared through
' ProSinMdl01. ControlHide hides the panels, grids, buttons and labels and resizes their fonts by
' the shared FontRate. When FormBgn is "Y", it also creates the explanation labels, clears the
' text boxes and picks the input mode from CaseType. CloseRsConn closes each numbered recordset
' and connection pair whose shared open flag is "Y", then clears that flag.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

#Region "ControlHide"
    ''' <summary>
    ''' Each control is hidden and given a new font of FontRate times 9 points, so a FontRate of 1.2
    ''' gives 10.8 points. The font is rebuilt on every call, so a changed FontRate takes effect the
    ''' next time this runs.
    ''' </summary>
    Sub ControlHide()
        PanelRs1Pk.Visible = False
        PanelRs1Pk.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)

        PanelRs5Pi.Visible = False
        PanelRs5Pi.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)

        PanelText1.Visible = False
        PanelText1.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)


        PanelExplain.Visible = False
        PanelExplain.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)

        DGd1.Visible = False
        DGd1.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)
        BtnMainPi.Visible = False
        BtnMainPi.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)
        LabelNowPi.Visible = False
        LabelNowPi.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        LabelBth.Visible = False
        LabelBth.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)
        LabelNowPk.Visible = False

        LabelNowPk.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        BtnShowPi.Visible = False
        BtnShowPi.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        BtnShowPk.Visible = False
        BtnShowPk.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        BtnEnd.Visible = False
        BtnEnd.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)

        DGd2.Visible = False
        DGd2.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        BtnRs2Up.Visible = False
        BtnRs2Up.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        BtnRs2Down.Visible = False
        BtnRs2Down.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        LabelRs2Seek.Visible = False
        LabelRs2Seek.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        TextRs2Seek.Visible = False
        TextRs2Seek.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)
        LabelRs2Exp.Visible = False
        LabelRs2Exp.Font = New System.Drawing.Font("細明體",
                            ProSinMdl01.FontRate * 9.0)
        DGd5.Visible = False
        DGd5.Font = New System.Drawing.Font("細明體",
                    ProSinMdl01.FontRate * 9.0)

        ' Runs only when FormBgn is "Y". Each pass creates a new Label for slots 0 to 19 and adds
        ' it to the form, so running this again would add a second set of labels to Controls.
        If (ProSinMdl01.FormBgn = "Y") Then
            Dim l As Integer
            For l = 0 To 19
                LblExp(l) = New Label()
                Me.Controls.Add(LblExp(l))
                LblExp(l).Visible = False
                LblExp(l).ForeColor = Color.Blue
                ' Explanation labels use a bold 8-point base, smaller than the 9-point base used
                ' elsewhere. The matching box is found by name, so l = 3 clears TxtExplain3. If
                ' PanelExplain has no control with that name, the lookup returns Nothing and
                ' setting Text throws.
                LblExp(l).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8.0), FontStyle.Bold)

                PanelExplain.Controls("TxtExplain" & l).Text = ""
            Next
        End If

        ' A CaseType of "RT" selects CSREC mode and radio button 1. Any other value, including an
        ' empty one, selects ITM mode and radio button 0.
        If (ProSinMdl01.FormBgn = "Y") Then
            If (ProSinMdl01.CaseType = "RT") Then
                ItmOrCsRec = "CSREC"
                RdBtnInput1.Checked = True
            Else
                ItmOrCsRec = "ITM"
                RdBtnInput0.Checked = True
            End If

            Dim k As Integer
            ' The index is appended straight after "Text1", so k = 0 clears Text10 and k = 10
            ' clears Text110. The lookup is by exact name.
            For k = 0 To 10
                PanelText1.Controls("Text1" & k).Text = ""
            Next

            Dim kk As Integer
            ' The same pattern applies here: kk = 0 clears Text20 and kk = 12 clears Text212.
            ' PanelText2 is cleared but not hidden.
            For kk = 0 To 12
                PanelText2.Controls("Text2" & kk).Text = ""
            Next
        End If

        ' These controls are only hidden and keep their existing fonts. BtnMerge is the one
        ' exception, getting the scaled font like the controls above.
        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False
        FramePkgNo.Visible = False
        FrameRest.Visible = False
        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False
        BtnMerge.Visible = False
        BtnMerge.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9.0)
    End Sub

    ''' <summary>
    ''' Slots 1 to 20 each pair RsN with ConnN, and RsOpN = "Y" marks that pair as open. Any other
    ''' flag value skips the slot. The recordset is closed before its connection.
    ''' </summary>
    Sub CloseRsConn()
        If ProSinMdl01.RsOp1 = "Y" Then
            ProSinMdl01.Rs1.Close()
            ProSinMdl01.Conn1.Close()
            ' Clearing the flag means a second call skips this pair instead of closing
            ' already-closed objects again.
            ProSinMdl01.RsOp1 = ""
        End If
        ' Each later block follows the same close-close-clear order. If a Close throws, the
        ' remaining slots are not reached and this slot's flag stays "Y".
        If ProSinMdl01.RsOp2 = "Y" Then
            ProSinMdl01.Rs2.Close()
            ProSinMdl01.Conn2.Close()
            ProSinMdl01.RsOp2 = ""
        End If
        If ProSinMdl01.RsOp3 = "Y" Then
            ProSinMdl01.Rs3.Close()
            ProSinMdl01.Conn3.Close()
            ProSinMdl01.RsOp3 = ""
        End If
        If ProSinMdl01.RsOp4 = "Y" Then
            ProSinMdl01.Rs4.Close()
            ProSinMdl01.Conn4.Close()
            ProSinMdl01.RsOp4 = ""
        End If
        If ProSinMdl01.RsOp5 = "Y" Then
            ProSinMdl01.Rs5.Close()
            ProSinMdl01.Conn5.Close()
            ProSinMdl01.RsOp5 = ""
        End If
        If ProSinMdl01.RsOp6 = "Y" Then
            ProSinMdl01.Rs6.Close()
            ProSinMdl01.Conn6.Close()
            ProSinMdl01.RsOp6 = ""
        End If
        If ProSinMdl01.RsOp7 = "Y" Then
            ProSinMdl01.Rs7.Close()
            ProSinMdl01.Conn7.Close()
            ProSinMdl01.RsOp7 = ""
        End If
        If ProSinMdl01.RsOp8 = "Y" Then
            ProSinMdl01.Rs8.Close()
            ProSinMdl01.Conn8.Close()
            ProSinMdl01.RsOp8 = ""
        End If
        If ProSinMdl01.RsOp9 = "Y" Then
            ProSinMdl01.Rs9.Close()
            ProSinMdl01.Conn9.Close()
            ProSinMdl01.RsOp9 = ""
        End If
        If ProSinMdl01.RsOp10 = "Y" Then
            ProSinMdl01.Rs10.Close()
            ProSinMdl01.Conn10.Close()
            ProSinMdl01.RsOp10 = ""
        End If
        If ProSinMdl01.RsOp11 = "Y" Then
            ProSinMdl01.Rs11.Close()
            ProSinMdl01.Conn11.Close()
            ProSinMdl01.RsOp11 = ""
        End If
        If ProSinMdl01.RsOp12 = "Y" Then
            ProSinMdl01.Rs12.Close()
            ProSinMdl01.Conn12.Close()
            ProSinMdl01.RsOp12 = ""
        End If
        If ProSinMdl01.RsOp13 = "Y" Then
            ProSinMdl01.Rs13.Close()
            ProSinMdl01.Conn13.Close()
            ProSinMdl01.RsOp13 = ""
        End If
        If ProSinMdl01.RsOp14 = "Y" Then
            ProSinMdl01.Rs14.Close()
            ProSinMdl01.Conn14.Close()
            ProSinMdl01.RsOp14 = ""
        End If
        If ProSinMdl01.RsOp15 = "Y" Then
            ProSinMdl01.Rs15.Close()
            ProSinMdl01.Conn15.Close()
            ProSinMdl01.RsOp15 = ""
        End If
        If ProSinMdl01.RsOp16 = "Y" Then
            ProSinMdl01.Rs16.Close()
            ProSinMdl01.Conn16.Close()
            ProSinMdl01.RsOp16 = ""
        End If
        If ProSinMdl01.RsOp17 = "Y" Then
            ProSinMdl01.Rs17.Close()
            ProSinMdl01.Conn17.Close()
            ProSinMdl01.RsOp17 = ""
        End If
        If ProSinMdl01.RsOp18 = "Y" Then
            ProSinMdl01.Rs18.Close()
            ProSinMdl01.Conn18.Close()
            ProSinMdl01.RsOp18 = ""
        End If
        If ProSinMdl01.RsOp19 = "Y" Then
            ProSinMdl01.Rs19.Close()
            ProSinMdl01.Conn19.Close()
            ProSinMdl01.RsOp19 = ""
        End If
        ' Slot 20 is the last pair checked. A pair whose flag is still "Y" after this method stays
        ' open until something else closes it.
        If ProSinMdl01.RsOp20 = "Y" Then
            ProSinMdl01.Rs20.Close()
            ProSinMdl01.Conn20.Close()
            ProSinMdl01.RsOp20 = ""
        End If
    End Sub
#End Region

End Class
