' Builds the packing-list-from-PI form. On load it hides and rescales the controls, then either
' goes straight to a given PI record or shows the top menu row with help text. The PI record is
' read from the PIRECORD table through the shared Rs2/Conn2 pair. Its nulls are replaced and its
' values are copied into form-wide variables before the next view is shown. Up to twenty
' recordset/connection pairs are tracked by RsOp flags that CloseRsConn reads, so any code that
' opens or closes a pair must keep its flag in step. Every exit path shown here closes this form
' and shows EXPALL again.
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the listed controls to a hidden start state and rescales most of their fonts by
    ''' FontRate, so 9-point text becomes 10.8 points when FontRate is 1.2. ShowMain and later views
    ''' then reveal only what they need.
    ''' </summary>
    Sub ControlHide()
        Me.PanelRs1Pk.Visible = False
        Me.PanelRs1Pk.Font = New Font("細明體", CSng(FontRate * 9))
        Me.PanelRs5Pi.Visible = False
        Me.PanelRs5Pi.Font = New Font("細明體", CSng(FontRate * 9))
        Me.DGd1.Visible = False
        Me.DGd1.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnMainPi.Visible = False
        Me.BtnMainPi.Font = New Font("細明體", CSng(FontRate * 9))
        Me.LabelNowPi.Visible = False
        Me.LabelNowPi.Font = New Font("細明體", CSng(FontRate * 9))
        Me.LabelBth.Visible = False
        Me.LabelBth.Font = New Font("細明體", CSng(FontRate * 9))
        Me.LabelNowPk.Visible = False
        Me.LabelNowPk.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnShowPi.Visible = False
        Me.BtnShowPi.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnShowPk.Visible = False
        Me.BtnShowPk.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnEnd.Visible = False
        Me.BtnEnd.Font = New Font("細明體", CSng(FontRate * 9))
        Me.DGd2.Visible = False
        Me.DGd2.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnRs2Up.Visible = False
        Me.BtnRs2Up.Font = New Font("細明體", CSng(FontRate * 9))
        Me.BtnRs2Down.Visible = False
        Me.BtnRs2Down.Font = New Font("細明體", CSng(FontRate * 9))
        Me.LabelRs2Seek.Visible = False
        Me.LabelRs2Seek.Font = New Font("細明體", CSng(FontRate * 9))
        Me.TextRs2Seek.Visible = False
        Me.TextRs2Seek.Font = New Font("細明體", CSng(FontRate * 9))
        Me.TextRs2Seek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRs2Exp.Visible = False
        Me.LabelRs2Exp.Font = New Font("細明體", CSng(FontRate * 9))
        Me.DGd5.Visible = False
        Me.DGd5.Font = New Font("細明體", CSng(FontRate * 9))

        ' The 20 help labels are created and added to the form only while FormBgn is "Y". Calls
        ' with FormBgn "N" leave the existing LblExp labels alone rather than adding duplicates.
        If FormBgn = "Y" Then
            For J As Integer = 0 To 19
                LblExp(J) = New Label
                Me.Controls.Add(LblExp(J))
                LblExp(J).Visible = False
                LblExp(J).ForeColor = System.Drawing.Color.Blue
                LblExp(J).Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Next
        End If
        ' These controls are only hidden; apart from BtnMerge they keep whatever font they already
        ' have.
        Me.LabelProcessPi.Visible = False
        Me.LabelRs5NoStd.Visible = False
        Me.FramePkgNo.Visible = False
        Me.FrameRest.Visible = False
        Me.LabelPkTL.Visible = False
        Me.TextPkTL.Visible = False
        Me.BtnDoToPk.Visible = False
        Me.BtnUnDo.Visible = False
        Me.BtnMerge.Visible = False
        Me.BtnMerge.Font = New Font("細明體", CSng(FontRate * 9))
    End Sub
    ''' <summary>
    ''' Closes each of the 20 recordset/connection pairs whose RsOp flag is "Y", recordset before
    ''' connection, then clears the flag to "" so a second call does nothing. A pair flagged "N" or
    ''' "" is skipped, so code that closes a pair elsewhere must also clear its flag to keep this
    ''' method from closing it again.
    ''' </summary>
    Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
            conn1.Close()
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            conn10.Close()
            RsOp10 = ""
        End If
        If RsOp11 = "Y" Then
            Rs11.Close()
            conn11.Close()
            RsOp11 = ""
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            conn12.Close()
            RsOp12 = ""
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            conn13.Close()
            RsOp13 = ""
        End If
        If RsOp14 = "Y" Then
            Rs14.Close()
            conn14.Close()
            RsOp14 = ""
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            conn15.Close()
            RsOp15 = ""
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            conn16.Close()
            RsOp16 = ""
        End If
        If RsOp17 = "Y" Then
            Rs17.Close()
            conn17.Close()
            RsOp17 = ""
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            conn18.Close()
            RsOp18 = ""
        End If
        If RsOp19 = "Y" Then
            Rs19.Close()
            conn19.Close()
            RsOp19 = ""
        End If
        If RsOp20 = "Y" Then
            Rs20.Close()
            conn20.Close()
            RsOp20 = ""
        End If

    End Sub
    ''' <summary>
    ''' Loads the PI in PINO straight from PIRECORD when the form opens with Cmd0Trn "2". It copies
    ''' the record's header values into form-wide variables and moves on to the PI view; if PINO is
    ''' not found, it leaves the form.
    ''' </summary>
    Sub CallPiRcPkfileForCmd0Trn2()
        Para = "PKAM"
        PINO = PINO
        PKNO = PKNO
        ' ChangePkBth "N" sends the code after the record read to CallRs5PiFile and ShowNowPkPi
        ' rather than PkBthChoose.
        ChangePkBth = "N"
        ChosePkBth.BackColor = Color.Yellow
        ' The batch box shows only the first character of PKNO, e.g. "2" for a PKNO starting with
        ' "2".
        ChosePkBth.Text = Mid$(PKNO, 1, 1)


        ' Only GoVer values other than "LOCAL" and "AZURE" open the Jet database here. For those
        ' two values, Rs2 must already be open before this method runs, since the Seek below uses
        ' it either way.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir + "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; " _
                        + "Data Source=" & Mdb2 + " " _
                        + "Jet OLEDB:Database Password=" + PSWD + ";")
            ' Seek on the PINUMBER index works on a server-side cursor opened with
            ' adCmdTableDirect on the table itself. RsOp2 "Y" lets CloseRsConn close this pair
            ' later.
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else

        End If

        ' adSeekFirstEQ positions on the first row whose PINUMBER equals PINO; with no match Rs2
        ' is left at EOF.
        Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then 'FIND EXPORT RECORD PI RECORD ------------------------------
            Dim ii As Integer
            Dim vFldCnt As Integer
            vFldCnt = Rs2.Fields.Count - 1
            ' Each null field is set to "" for wide-text columns and to 0 for other types, so the
            ' assignments below never receive DBNull. The Update further down saves these
            ' replacements to the table.
            For ii = 0 To vFldCnt
                If IsDBNull(Rs2.Fields(ii).Value) Then
                    If Rs2.Fields(ii).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(ii).Value = ""
                    Else
                        Rs2.Fields(ii).Value = 0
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
            ' A blank SHMK is defaulted to "2" when Version is "CN" and to "1" otherwise, and the
            ' same code goes into FRTCAC. A non-blank SHMK is copied as is.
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

            ' Writes the null replacements and any SHMK default back to PIRECORD before the next
            ' view opens.
            Rs2.Update()
            If ChangePkBth = "Y" Then
                Call PkBthChoose()
                ChangePkBth = ""
            Else
                CallRs5PiFile()
                ShowNowPkPi()
            End If

        Else
            ' On no match the recordset is closed, but the connection is closed only when this
            ' method opened it. RsOp2 "N" then makes CloseRsConn skip the pair before the form is
            ' swapped back for EXPALL.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()

        End If
    End Sub
    ''' <summary>
    ''' Hides EXPALL, builds the controls and sizes the form from ScrRate and ScrRate2; with both at
    ''' 1 the form is 8000 high by 10000 wide.
    ''' </summary>
    Private Sub PkFromPi2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        ' FormBgn is "Y" only around this call, so the help labels are created once per load.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = CInt(ScrRate * 8000)
        Me.Width = CInt(ScrRate2 * 10000)
        ' Cmd0Trn "2" keeps the PINO and PKNO already set and goes straight to that PI. Any other
        ' value clears PINO, PKNO, WrongQty and the merge and batch state, then shows the menu.
        If Cmd0Trn = "2" Then
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            CallPiRcPkfileForCmd0Trn2()
        Else
            WrongQty = ""
            PINO = "" : PKNO = ""
            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            BeginEndMerge = "N"
            ChangePkBth = ""
            ShowMain()
        End If
    End Sub
    ''' <summary>
    ''' Lays out the top row from left to right, placing each control at the previous control's Left
    ''' plus Width, then fills in the help lines.
    ''' </summary>
    Sub ShowMain()
        Me.BtnMainPi.Visible = True
        Me.BtnMainPi.Top = Me.Top
        Me.BtnMainPi.Left = Me.Left
        Me.BtnMainPi.Height = CInt(ScrRate * 250)
        Me.BtnMainPi.Width = CInt(ScrRate2 * 800)
        Me.BtnMainPi.Text = "選主PI"
        Me.LabelNowPi.Visible = True
        Me.LabelNowPi.Left = CInt(BtnMainPi.Left + BtnMainPi.Width)
        Me.LabelNowPi.Top = Me.BtnMainPi.Top
        Me.LabelNowPi.Width = CInt(ScrRate2 * 1500)
        Me.LabelNowPi.Height = CInt(ScrRate * 250)
        Me.LabelNowPi.AutoEllipsis = True
        Me.LabelNowPi.TextAlign = ContentAlignment.MiddleCenter
        Me.LabelNowPi.BackColor = Color.White
        Me.LabelNowPi.ForeColor = Color.Blue
        Me.LabelNowPi.Text = "目前主P/I: " & PINO
        Me.LabelBth.Visible = True
        Me.LabelBth.Top = Me.Top
        Me.LabelBth.Left = CInt(LabelNowPi.Left + LabelNowPi.Width)
        Me.LabelBth.Height = CInt(ScrRate * 250)
        Me.LabelBth.Width = CInt(ScrRate2 * 1000)
        Me.LabelBth.TextAlign = ContentAlignment.MiddleCenter
        Me.LabelBth.Text = "選批次"
        Me.ChosePkBth.Visible = True
        Me.ChosePkBth.Font = New Font("細明體", CSng(FontRate * 9))
        Me.ChosePkBth.Top = Me.Top
        Me.ChosePkBth.Left = CInt(LabelBth.Left + LabelBth.Width)
        Me.ChosePkBth.Height = CInt(ScrRate * 300)
        Me.ChosePkBth.Width = CInt(ScrRate2 * 500)
        Me.LabelNowPk.Visible = True
        Me.LabelNowPk.Left = CInt(Me.ChosePkBth.Left + Me.ChosePkBth.Width)
        Me.LabelNowPk.Top = Me.BtnMainPi.Top
        Me.LabelNowPk.Width = CInt(ScrRate2 * 1500)
        Me.LabelNowPk.Height = CInt(ScrRate * 250)
        Me.LabelNowPk.AutoEllipsis = True
        Me.LabelNowPk.TextAlign = ContentAlignment.MiddleCenter
        Me.LabelNowPk.BackColor = Color.White
        Me.LabelNowPk.ForeColor = Color.Blue
        Me.LabelNowPk.Text = "目前裝箱單: " & PKNO

        Me.BtnShowPi.Visible = True
        Me.BtnShowPi.AutoEllipsis = True
        Me.BtnShowPi.Top = Me.Top
        Me.BtnShowPi.Left = CInt(Me.LabelNowPk.Left + Me.LabelNowPk.Width + ScrRate2 * 100)
        Me.BtnShowPi.Height = CInt(ScrRate * 250)
        Me.BtnShowPi.Width = CInt(ScrRate2 * 2000)
        Me.BtnShowPi.Text = "選另一張PI加入此批出貨"
        ' BtnShowPi starts disabled, and this method never enables it.
        Me.BtnShowPi.Enabled = False
        Me.BtnEnd.Visible = True
        Me.BtnEnd.Top = Me.Top
        Me.BtnEnd.Left = CInt(Me.BtnShowPi.Left + Me.BtnShowPi.Width)
        Me.BtnEnd.Height = CInt(ScrRate * 250)
        Me.BtnEnd.Width = CInt(ScrRate2 * 1000)
        Me.BtnEnd.Text = "結束作業"

        For I As Integer = 0 To 10
            LblExp(I).Visible = True
            LblExp(I).Top = CInt(BtnMainPi.Top + BtnMainPi.Height + ScrRate * 500 + ScrRate * 280 * I)
            LblExp(I).Left = 0
            LblExp(I).Height = CInt(ScrRate * 280)
            LblExp(I).Width = CInt(ScrRate2 * 9200)
            LblExp(I).BorderStyle = BorderStyle.None
            LblExp(I).AutoEllipsis = True
            LblExp(I).AutoSize = False
        Next
        ' The help text tells the user to pick the main PI first and that it cannot be changed
        ' afterwards. It also explains how the batch number chooses a new or existing packing
        ' list, and that orders of one customer can share one batch.
        LblExp(0).Text = "1. [選主P/I]: 進入此畫面第一件事就是選一張P/I來做裝箱單 ! 系統會偵測這張P/I是否有做過裝箱單 ! 如果有, 就會調最後一批的裝箱單"
        LblExp(1).Text = "   出來 ! 一但選好 主P/I 就不能更換, 只能更換批次 !"
        LblExp(2).Text = "2. [選批次]: 第二件事就是用主P/I的第幾批的裝箱單來存放出貨資料! 這個格子顯示的數字就是第幾批 [通常是 1-10 的數字] , 如果你點"
        LblExp(3).Text = "   選比內定批次的數字 + 1, 就表示你要用新的裝箱單來存放出貨資料. 如果選擇比內定批次小的數字, 就表示你要用那一批的裝箱單來修改"
        LblExp(4).Text = "   或增加出貨資料. 系統會自動偵測你能選擇的數字的 !"
        LblExp(5).Text = "4. 選另一張PI加入此批出貨: 本系統 1 批裝箱單可以出很多張訂單的貨. 不過要記住是同一客戶的訂單 ! 而且要選好 [主P/I] 後才能生效 !"


    End Sub
    ''' <summary>
    ''' Closes every flagged pair before leaving, so no tracked recordset stays open after the form
    ''' closes.
    ''' </summary>
    Private Sub BtnEnd_Click(sender As Object, e As EventArgs) Handles BtnEnd.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    ''' <summary>
    ''' ChangePkBth is set to "Y" before CallPiRcdFile runs, marking that the main PI is being
    ''' chosen from the menu.
    ''' </summary>
    Private Sub BtnMainPi_Click(sender As Object, e As EventArgs) Handles BtnMainPi.Click
        ChangePkBth = "Y"
        CallPiRcdFile()
    End Sub

    Private Sub BtnShowPi_Click(sender As Object, e As EventArgs) Handles BtnShowPi.Click
        ' Rs5 and conn5 are closed without checking RsOp5, so they must be open when this button
        ' is used. RsOp5 "N" then keeps CloseRsConn from closing them again.
        Rs5.Close()
        conn5.Close()
        RsOp5 = "N"
        ' When Rs2 is at EOF or BOF it has no current PI row, so the form shuts everything down
        ' and returns to EXPALL instead of showing records.
        If Rs2.EOF = True Or Rs2.BOF = True Then
            MsgBox("沒有任何資料 !")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            ' TxtR1Show and BeginShowRs2 are set before PiQtRcdShow is called.
            TxtR1Show = "ODQTRCD"
            BeginShowRs2 = "Y"
            PiQtRcdShow()
        End If

    End Sub


End Class
