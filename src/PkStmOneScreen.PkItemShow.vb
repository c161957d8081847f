' Sets the form into one of four item modes for "PK" work, recorded in NowOPerType and a
' two-letter Para2 code (AD, AM, DL, IN). Each mode enables or locks the Text20 to Text24 inputs
' and marks its own button yellow while the other three turn light yellow. Add, amend and insert
' then pass control to PiodrItemInput; add first positions Rs1 near its last rows for
' PkItemChoose. PkItemShow chooses a directory from DEPTCODE and NETORSIN and reopens Rs5 through
' CallPiFileOnly when the PI number or directory has changed. It then copies the Rs5 row for PIRCN
' into the Text118 to Text172 display boxes, and its final checks read the Para2 mode that the
' buttons set.
Partial Public Class PkStmOneScreen
    Inherits Form

    ''' <summary>
    ''' Add mode enables all five inputs, Text20 to Text24, whereas insert mode leaves Text24
    ''' locked.
    ''' </summary>
    Private Sub BtnPkAdd_Click(sender As System.Object, e As System.EventArgs) Handles BtnPkAdd.Click

        Para2 = "AD"
        NowOPerType = "PK"
        Text20.Enabled = True
        Text21.Enabled = True
        Text22.Enabled = True
        Text23.Enabled = True
        Text24.Enabled = True
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = System.Drawing.Color.Yellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow

        ' When Rs1 has a current row, the highest ITMREC decides whether the item list is
        ' scrolled. An empty Rs1 goes straight to input with InputTrn "1".
        If Not Rs1.BOF And Not Rs1.EOF Then
            Rs1.Requery(-1)
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' The list is started partway through only when the highest ITMREC is above 20. The
            ' seek target is that value minus 15, so a last ITMREC of 40 gives BgnItemRs1 = 25
            ' when a row 25 exists.
            If Rs1.Fields("ITMREC").Value > 20 Then
                Rs1.Requery(-1)
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                ' This seek finds the row with that ITMREC, or the next higher ITMREC if no record
                ' carries exactly that value.
                Rs1.Seek(Rs1.Fields("ITMREC").Value - 15, ADODB.SeekEnum.adSeekAfterEQ)
                ' The starting ITMREC and the "N" flag are set before PkItemChoose is called. With
                ' 20 or fewer items, BeginShowRs1 becomes "Y" and PkItemChoose is not called.
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
                PkItemChoose()
            Else
                BeginShowRs1 = "Y"
            End If
            ' InputTrn is set to "1" on every add path before PiodrItemInput runs.
            InputTrn = "1"
            PiodrItemInput()
        Else
            InputTrn = "1"
            PiodrItemInput()
        End If

    End Sub

    ''' <summary>
    ''' Amend mode locks Text20 to Text24 and hides PanelRs5Pi. It goes to PiodrItemInput without
    ''' moving Rs1 or setting InputTrn.
    ''' </summary>
    Private Sub BtnPkAmd_Click(sender As System.Object, e As System.EventArgs) Handles BtnPkAmd.Click

        NowOPerType = "PK"
        Para2 = "AM"
        Text20.Enabled = False
        Text21.Enabled = False
        Text22.Enabled = False
        Text23.Enabled = False
        Text24.Enabled = False
        ChosePkBth.Enabled = False
        BtnPkAmd.BackColor = System.Drawing.Color.Yellow
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow
        PanelRs5Pi.Visible = False

        PiodrItemInput()

    End Sub

    ''' <summary>
    ''' Delete mode sets the same locked, panel-hidden state as amend but calls no routine. Para2
    ''' "DL" is what PkItemShow tests at its end.
    ''' </summary>
    Private Sub BtnPkDel_Click(sender As System.Object, e As System.EventArgs) Handles BtnPkDel.Click

        NowOPerType = "PK"
        Para2 = "DL"
        Text20.Enabled = False
        Text21.Enabled = False
        Text22.Enabled = False
        Text23.Enabled = False
        Text24.Enabled = False
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.Yellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow
        PanelRs5Pi.Visible = False

    End Sub

    ''' <summary>
    ''' Insert mode enables Text20 to Text23 but keeps Text24 locked. Unlike add, it neither
    ''' repositions Rs1 nor sets InputTrn before PiodrItemInput.
    ''' </summary>
    Private Sub BtnInsert_Click(sender As System.Object, e As System.EventArgs) Handles BtnInsert.Click
        NowOPerType = "PK"
        Para2 = "IN"
        Text20.Enabled = True
        Text21.Enabled = True
        Text22.Enabled = True
        Text23.Enabled = True
        Text24.Enabled = False
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.Yellow
        PiodrItemInput()

    End Sub


    ''' <summary>
    ''' Para2 is cleared so that no add, amend, delete or insert mode remains after the return.
    ''' NowRs5Size is set to "SMALL" before ShowNowPkPi is called.
    ''' </summary>
    Private Sub BtnRtnToChoPi_Click(sender As System.Object, e As System.EventArgs)

        ControlHide()
        NowOPerType = "PI"
        Para2 = ""
        ChosePkBth.Enabled = True
        ShowMain()
        NowRs5Size = "SMALL"
        Call ShowNowPkPi()

    End Sub

    ''' <summary>
    ''' Does nothing when PINO is empty. Otherwise it picks DEPTDIR, reopens Rs5 if needed, and
    ''' fills the display boxes from the Rs5 row whose ITMREC equals PIRCN.
    ''' </summary>
    Public Sub PkItemShow()
        '加入之官票只顯示幾個項目內容.
        If PINO = "" Then

        Else
            ' DEPTCODE selects DistDir1 to DistDir10 only when NETORSIN is not "SIN". A code
            ' outside 1 to 10, or NETORSIN "SIN", uses DistDir; for example DEPTCODE "3" gives
            ' DistDir3 and "11" gives DistDir.
            If NETORSIN <> "SIN" Then

                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                Else
                    If Trim(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3
                    Else
                        If Trim(DEPTCODE) = "4" Then
                            DEPTDIR = DistDir4
                        Else
                            If Trim(DEPTCODE) = "5" Then
                                DEPTDIR = DistDir5
                            Else
                                If Trim(DEPTCODE) = "6" Then
                                    DEPTDIR = DistDir6
                                Else
                                    If Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    Else
                                        If Trim(DEPTCODE) = "8" Then
                                            DEPTDIR = DistDir8
                                        Else
                                            If Trim(DEPTCODE) = "9" Then
                                                DEPTDIR = DistDir9
                                            Else
                                                If Trim(DEPTCODE) = "10" Then
                                                    DEPTDIR = DistDir10
                                                Else
                                                    ' Codes 1 to 10 are trimmed before comparing.
                                                    If Trim(DEPTCODE) = "1" Then
                                                        DEPTDIR = DistDir1
                                                    Else
                                                        DEPTDIR = DistDir
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                DEPTDIR = DistDir
            End If
            ' Rs5 and Conn5 are closed and reopened only when OPINO differs from PINO or OPIDIR
            ' differs from DEPTDIR. RsOp5 is set to "N" after the close.
            If OPINO <> PINO Or OPIDIR <> DEPTDIR Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                OPIDIR = DEPTDIR
                OPINO = PINO
                ' OPINO and OPIDIR are updated before CallPiFileOnly is called, and that call
                ' takes no arguments. OPIDIR ends as the OPERATE\PI-FILE\ folder under DEPTDIR.
                OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"

                Call CallPiFileOnly()
            End If
            ' The ITMREC index has to be set before Seek, which looks for the first row whose
            ' ITMREC equals PIRCN. If no row matches, Rs5 is at EOF and only a message naming PINO
            ' and PIRCN is shown.
            Rs5.Requery(-1)
            Rs5.Index = "ITMREC"
            Rs5.Seek(PIRCN, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs5.EOF Then
                MsgBox("官票 " & PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
            Else
                Rs5.Requery(-1)
                Rs5.Index = "ITMREC"
                ' The fields below come from the row for PIRCN.
                Rs5.Seek(PIRCN, ADODB.SeekEnum.adSeekFirstEQ)
                Text24.Text = Rs5.Fields("NBR").Value
                Text25.Text = Rs5.Fields("QTY").Value
                ' Text26 is the sum of BQ01 to BQ10, and Text27 is QTY minus that sum. With QTY
                ' 100, BQ01 30, BQ02 20 and the other BQ fields 0, Text26 shows 50 and Text27
                ' shows 50.
                Text26.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Text27.Text = Rs5.Fields("QTY").Value - (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                If Rs5.Fields("PK01").Value = PKNO Then
                Else
                    If Rs5.Fields("PK02").Value = PKNO Then
                    Else
                        If Rs5.Fields("PK03").Value = PKNO Then
                        Else
                            If Rs5.Fields("PK04").Value = PKNO Then
                            Else
                                If Rs5.Fields("PK05").Value = PKNO Then
                                Else
                                    If Rs5.Fields("PK06").Value = PKNO Then
                                    Else
                                        If Rs5.Fields("PK07").Value = PKNO Then
                                        Else
                                            If Rs5.Fields("PK08").Value = PKNO Then
                                            Else
                                                If Rs5.Fields("PK09").Value = PKNO Then
                                                Else
                                                    If Rs5.Fields("PK10").Value = PKNO Then
                                                    Else
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' When CSREC is null, Text118 falls back to ITMREC formatted with "####0". That
                ' format prints the whole number without separators, so ITMREC 7 shows as 7.
                Text1147.Text = Rs5.Fields("ITMREC").Value
                If IsDBNull(Rs5.Fields("CSREC").Value) = True Then
                    Text118.Text = Format(Rs5.Fields("ITMREC").Value, "####0")
                Else
                    Text118.Text = Rs5.Fields("CSREC").Value
                End If
                Text119.Text = Rs5.Fields("NBR").Value
                Text120.Text = Rs5.Fields("OURNBR").Value
                ' Optional columns such as PINBR, FCTYNBR, BRAND, MODELA, MODELB, YEA and FCTY are
                ' tested with IsDBNull and shown as an empty string when null. NBR, OURNBR, UNIT
                ' and the description columns are assigned directly.
                If IsDBNull(Rs5.Fields("PINBR").Value) = True Then
                    Text121.Text = ""
                Else
                    Text121.Text = Rs5.Fields("PINBR").Value
                End If
                If IsDBNull(Rs5.Fields("FCTYNBR").Value) = True Then
                    Text122.Text = ""
                Else
                    Text122.Text = Rs5.Fields("FCTYNBR").Value
                End If
                ' Text123, Text124, Text128 and Text171 are cleared here and are never filled from
                ' Rs5.
                Text123.Text = ""
                Text124.Text = ""
                If IsDBNull(Rs5.Fields("BRAND").Value) = True Then
                    Text125.Text = ""
                Else
                    Text125.Text = Rs5.Fields("BRAND").Value
                End If
                If IsDBNull(Rs5.Fields("MODELA").Value) = True Then
                    Text126.Text = ""
                Else
                    Text126.Text = Rs5.Fields("MODELA").Value
                End If
                If IsDBNull(Rs5.Fields("MODELB").Value) = True Then
                    Text127.Text = ""
                Else
                    Text127.Text = Rs5.Fields("MODELB").Value
                End If
                Text128.Text = ""
                If IsDBNull(Rs5.Fields("YEA").Value) = True Then
                    Text129.Text = ""
                Else
                    Text129.Text = Rs5.Fields("YEA").Value
                End If
                ' The four groups of ten description columns, DES, DESP, DESC and DESE, map in
                ' order onto Text130 to Text169, with ten boxes per group.
                Text130.Text = Rs5.Fields("DES1").Value
                Text131.Text = Rs5.Fields("DES2").Value
                Text132.Text = Rs5.Fields("DES3").Value
                Text133.Text = Rs5.Fields("DES4").Value
                Text134.Text = Rs5.Fields("DES5").Value
                Text135.Text = Rs5.Fields("DES6").Value
                Text136.Text = Rs5.Fields("DES7").Value
                Text137.Text = Rs5.Fields("DES8").Value
                Text138.Text = Rs5.Fields("DES9").Value
                Text139.Text = Rs5.Fields("DES10").Value
                Text140.Text = Rs5.Fields("DESP1").Value
                Text141.Text = Rs5.Fields("DESP2").Value
                Text142.Text = Rs5.Fields("DESP3").Value
                Text143.Text = Rs5.Fields("DESP4").Value
                Text144.Text = Rs5.Fields("DESP5").Value
                Text145.Text = Rs5.Fields("DESP6").Value
                Text146.Text = Rs5.Fields("DESP7").Value
                Text147.Text = Rs5.Fields("DESP8").Value
                Text148.Text = Rs5.Fields("DESP9").Value
                Text149.Text = Rs5.Fields("DESP10").Value
                Text150.Text = Rs5.Fields("DESC1").Value
                Text151.Text = Rs5.Fields("DESC2").Value
                Text152.Text = Rs5.Fields("DESC3").Value
                Text153.Text = Rs5.Fields("DESC4").Value
                Text154.Text = Rs5.Fields("DESC5").Value
                Text155.Text = Rs5.Fields("DESC6").Value
                Text156.Text = Rs5.Fields("DESC7").Value
                Text157.Text = Rs5.Fields("DESC8").Value
                Text158.Text = Rs5.Fields("DESC9").Value
                Text159.Text = Rs5.Fields("DESC10").Value
                Text160.Text = Rs5.Fields("DESE1").Value
                Text161.Text = Rs5.Fields("DESE2").Value
                Text162.Text = Rs5.Fields("DESE3").Value
                Text163.Text = Rs5.Fields("DESE4").Value
                Text164.Text = Rs5.Fields("DESE5").Value
                Text165.Text = Rs5.Fields("DESE6").Value
                Text166.Text = Rs5.Fields("DESE7").Value
                Text167.Text = Rs5.Fields("DESE8").Value
                Text168.Text = Rs5.Fields("DESE9").Value
                Text169.Text = Rs5.Fields("DESE10").Value
                Text170.Text = Rs5.Fields("UNIT").Value
                Text171.Text = ""
                If IsDBNull(Rs5.Fields("FCTY").Value) = False Then
                    Text172.Text = Rs5.Fields("FCTY").Value
                Else
                    Text172.Text = ""
                End If

                ' MQUP keeps the QUP value of the row just shown, after all the display boxes are
                ' filled. The Para2 tests that follow depend on the mode set earlier by the amend
                ' or delete button.
                MQUP = Rs5.Fields("QUP").Value
                If Para2 = "AM" Then
                    If Rs5.Fields("PSHQTY").Value <> OPKTQ Then
                    End If
                End If
                If Para2 = "DL" Then
                    If Rs5.Fields("PSHQTY").Value <> OPKTQ Then
                    End If

                End If
            End If
        End If
    End Sub

End Class
