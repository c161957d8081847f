' Lays out a top bar of buttons and labels for building a packing list from a main P/I record, and
' opens the PIRECORD table to read that record. On load there are two paths. When Cmd0Trn is "2"
' it goes straight to CallPiRcPkfileForCmd0Trn2 for the current PINO. Otherwise it clears PINO and
' PKNO and shows the bar with instruction lines. Both paths share the ADODB recordset Rs2, opened
' table-direct on the PINUMBER index, and RsOp2 records whether it is open. Exit paths close the
' data objects and hand control back to EXPALL.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Public Sub CallPiRcPkfileForCmd0Trn2()

        Para = "PKAM"
        PINO = PINO

        PKNO = PKNO
        ' Because the flag is "N" here, the HeadPino copy and the PkBthChoose branch below are
        ' skipped unless a called routine sets it to "Y", so this path normally ends in
        ' CallRs5PiFile, ShowMain and ShowNowPkOnly.
        ChangePkBth = "N"
        ChosePkBth.BackColor = Color.Yellow
        ' Mid(PKNO, 1, 1) takes only the first character, so a PKNO starting with "3" shows "3" on
        ' the batch chooser.
        ChosePkBth.Text = Mid(PKNO, 1, 1)
        ' The table is opened here only when GoVer is neither LOCAL nor AZURE; in those two modes
        ' Rs2 is used as it already stands.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()

            Mdb2 = OperDir + "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ConnectionClass
            Rs2 = New RecordsetClass
            ' The Jet 4.0 provider opens the MDB with the password in PSWD. Option -1
            ' (adConnectUnspecified) opens it synchronously.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb2 + " Jet OLEDB:Database Password=" + PSWD + ";", , , -1)
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ' Seek needs a server-side cursor, an Index name and adCmdTableDirect together;
            ' without all three the Seek below raises an error.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else

        End If
        ' This positions on the first row whose PINUMBER equals PINO. With no match the recordset
        ' is left at EOF, which takes the Else branch that closes the form.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)

        If Not Rs2.EOF Then
            For i = 0 To Rs2.Fields.Count - 1
                ' Nulls are replaced in the row itself, so the later assignments into the M
                ' variables never receive DBNull. Type 202 is adVarWChar, so text fields get ""
                ' and all other types get 0.
                If IsDBNull(Rs2.Fields(i).Value) Then
                    If Rs2.Fields(i).Type = 202 Then
                        Rs2.Fields(i).Value = ""
                    Else
                        Rs2.Fields(i).Value = 0
                    End If


                End If
            Next i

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
            ' A blank SHMK is defaulted by Version: "CN" stores "2" and any other version stores
            ' "1". FRTCAC always ends up equal to the stored SHMK.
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


            ' Update writes back the null replacements and any SHMK default made above, even
            ' though the rest of the row was only read.
            Rs2.Update()
            If ChangePkBth = "Y" Then
                PkBthChoose()
                ChangePkBth = ""
                Exit Sub
            Else
                CallRs5PiFile()
                ShowMain()
                ShowNowPkOnly()
                Exit Sub
            End If

        Else
            ' The connection is closed under the same GoVer test that decided whether this method
            ' opened it.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If

            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()

        End If

    End Sub

    Private Sub PkStmOneScreen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EXPALL stays hidden while this form is up, and every exit path shows it again.
        EXPALL.Visible = False
        ' FormBgn is "Y" only for the duration of ControlHide.
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        ' Size is scaled from fixed units: with ScrRate 0.1 the height is 8000 × 0.1 = 800.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        Text20ClickTimes = 0
        ' In mode "2" the record for the existing PINO is loaded at once, and the reset and
        ' instruction layout below are skipped.
        If Cmd0Trn = "2" Then

            NowRs5Size = "SMALL"
            NowRs1Size = "SMALL"
            CallPiRcPkfileForCmd0Trn2()
            Exit Sub
        Else
            WrongQty = ""

        End If
        PINO = ""
        PKNO = ""


        ' Forcing Cmd0Trn to "1" makes ShowMain display the instruction lines and the video
        ' button.
        Cmd0Trn = "1"
        NowRs5Size = "SMALL"
        NowRs1Size = "SMALL"
        BeginEndMerge = "N"
        ChangePkBth = ""
        ShowMain()

    End Sub
    ' **********************以下副程式******************
    Public Sub ShowMain()


        InputTrn = "1"
        BtnMainPi.Visible = True
        ' Top-bar controls sit at Me.Top, which is 0 after load. Each control's Left is the
        ' previous Left plus its Width: with ScrRate2 0.1 the controls start at 0, 80, 230, 330,
        ' 380 and 730.
        BtnMainPi.Top = Me.Top
        BtnMainPi.Left = Me.Left
        BtnMainPi.Height = ScrRate * 250
        BtnMainPi.Width = ScrRate2 * 800
        BtnMainPi.Text = "選主PI"

        LabelNowPi.Visible = True
        LabelNowPi.Left = BtnMainPi.Left + BtnMainPi.Width
        LabelNowPi.Top = BtnMainPi.Top
        LabelNowPi.Width = ScrRate2 * 1500
        LabelNowPi.Height = ScrRate * 250
        LabelNowPi.AutoEllipsis = True
        LabelNowPi.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPi.BackColor = Color.White
        LabelNowPi.ForeColor = Color.Blue
        LabelNowPi.Text = "目前主P/I: " + PINO

        LabelBth.Visible = True
        LabelBth.Top = Me.Top
        LabelBth.Left = LabelNowPi.Left + LabelNowPi.Width
        LabelBth.Height = ScrRate * 250
        LabelBth.Width = ScrRate2 * 1000
        LabelBth.TextAlign = ContentAlignment.MiddleCenter
        LabelBth.Text = "選批次"

        ChosePkBth.Visible = True
        ChosePkBth.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ChosePkBth.Top = Me.Top
        ChosePkBth.Left = LabelBth.Left + LabelBth.Width
        ChosePkBth.Height = ScrRate * 300
        ChosePkBth.Width = ScrRate2 * 500


        LabelNowPk.Visible = True
        LabelNowPk.Left = ChosePkBth.Left + ChosePkBth.Width
        LabelNowPk.Top = BtnMainPi.Top
        LabelNowPk.Width = ScrRate2 * 3500
        LabelNowPk.Height = ScrRate * 250
        LabelNowPk.AutoEllipsis = True
        LabelNowPk.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPk.BackColor = Color.White
        LabelNowPk.ForeColor = Color.Blue
        LabelNowPk.Text = "目前裝箱單: " + PKNO

        BtnEnd.Visible = True
        BtnEnd.BackColor = Color.Yellow
        BtnEnd.ForeColor = Color.Red
        BtnEnd.Top = Me.Top
        BtnEnd.Left = LabelNowPk.Left + LabelNowPk.Width
        BtnEnd.Height = ScrRate * 250
        BtnEnd.Width = ScrRate2 * 1000
        BtnEnd.Text = "結束作業"


        If Cmd0Trn = "1" Then


            For i = 0 To 8
                LblExp(i).Visible = True
                ' Instruction rows start 500 × ScrRate below the button row and are spaced 280 ×
                ' ScrRate apart.
                LblExp(i).Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 500 + ScrRate * 280 * i
                LblExp(i).Left = ScrRate2 * 0
                LblExp(i).Height = ScrRate * 280
                LblExp(i).Width = ScrRate2 * 9600

                ' AutoSize is turned on after Width and Height are set, so the label resizes to
                ' its text and the width set above no longer applies.
                LblExp(i).AutoSize = True
            Next i


            LblExp(0).Text = "1. [選主P/I]: 進入此畫面第一件事就是選一張P/I來做裝箱單 ! 系統會偵測這張P/I是否有做過裝箱單 ! 如果有, 就會調最後一批的裝箱單"
            LblExp(1).Text = "   出來 ! 一但選好 主P/I 就不能更換, 只能更換批次 !"

            LblExp(2).Text = "2. [選批次]: 第二件事就是用主P/I的第幾批的裝箱單來存放出貨資料! 這個格子顯示的數字就是第幾批 [通常是 1-10 的數字] , 如果你點"
            LblExp(3).Text = "   選比內定批次的數字 + 1, 就表示你要用新的裝箱單來存放出貨資料. 如果選擇比內定批次小的數字, 就表示你要用那一批的裝箱單來修改"
            LblExp(4).Text = "   或增加出貨資料. 系統會自動偵測你能選擇的數字的 !"

            LblExp(5).Text = "3. 選另一張PI加入此批出貨: 本系統 1 批裝箱單可以出很多張訂單的貨. 不過要記住是同一客戶的訂單 ! 而且要選好 [主P/I]後才能生效 !"
            LblExp(6).Text = " "
            LblExp(7).Text = "   此程式操作方式類似 (D), 不過搜尋方式更多 !!! 你可以觀看教學影片 # 8 [3分8秒處],[3分41秒處],[轉INVOICE-25分45秒處]"
            LblExp(8).Text = ""


            BtnVideo1.Visible = True
            BtnVideo1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            BtnVideo1.ForeColor = Color.Red
            ' The video button is placed below LblExp(8), which holds empty text.
            BtnVideo1.Top = LblExp(8).Top + ScrRate * 500
            BtnVideo1.Left = 0
            BtnVideo1.Height = ScrRate * 400
            BtnVideo1.Width = ScrRate2 * 9600
            BtnVideo1.Text = "點此觀看實作教學影片 # 8 [最好看完這個影片]"
        Else
            ' This loop hides indexes 0 to 10, while the layout loop above only uses 0 to 8, so
            ' LblExp must have at least 11 entries.
            For i = 0 To 10
                LblExp(i).Visible = False
            Next i

        End If


    End Sub



    Private Sub BtnEnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEnd.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()

    End Sub

    Private Sub BtnMainPi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMainPi.Click

        ' "Y" is the value CallPiRcPkfileForCmd0Trn2 tests before copying HeadPino and before
        ' taking the PkBthChoose branch.
        ChangePkBth = "Y"

        CallPiRcdFile()
    End Sub

    Private Sub BtnShowPi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnShowPi.Click
        ' Rs5 and Conn5 are closed without first checking RsOp5, and RsOp5 is then set to "N".
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"

        ' Or evaluates both sides, so both EOF and BOF are read. Either one being true is treated
        ' as no data: a message is shown and the screen exits.
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            TxtR1Show = "ODQTRCD"
            BeginShowRs2 = "Y"
            PiQtRcdShow()

        End If

    End Sub

    Public Sub CallPiRcdFile()

        ' Unlike the mode "2" path, Rs2 is opened here whenever RsOp2 is not "Y", whatever the
        ' value of GoVer.
        If RsOp2 <> "Y" Then
            AdoPiRcFile()

            Mdb2 = OperDir + "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ConnectionClass
            Rs2 = New RecordsetClass
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb2 + " Jet OLEDB:Database Password=" + PSWD + ";", , , -1)
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If

        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            ' The same two flags are set as in BtnShowPi_Click before PiQtRcdShow is called, so
            ' both entry points reach the display in the same state.
            TxtR1Show = "ODQTRCD"
            BeginShowRs2 = "Y"
            PiQtRcdShow()

        End If

    End Sub

End Class
