' Drives the packing-list setup screen of the PkFromPi form: opening the PIRECORD table, finding a
' PI by number, filling in empty fields and handing off to the PI or batch pickers. On load the
' form either jumps straight to the PI record (Cmd0Trn = "2") or lays out the main toolbar and
' help rows through ShowMain. Every opened recordset/connection pair is tracked by its RsOp flag,
' and CloseRsConn closes only those pairs whose flag is "Y". Each exit path returns to EXPALL
' after closing this form.
Imports ADODB
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four fields are Object-typed and hold plain string markers such as "Y", "SMALL" and
    ''' "ODQTRCD", which are set before later display routines run.
    ''' </summary>
    Private BeginShowRs2 As Object
    Private NowRs5Size As Object
    Private NowRs1Size As Object
    Private TxtR1Show As Object
    Sub CloseRsConn()
        ' Closes the recordset before its connection and clears the flag to "", so a second call
        ' skips pairs that are already closed.
        If RsOp1 = "Y" Then Rs1.Close() : Conn1.Close() : RsOp1 = ""
        If RsOp2 = "Y" Then Rs2.Close() : Conn2.Close() : RsOp2 = ""
        If RsOp3 = "Y" Then Rs3.Close() : Conn3.Close() : RsOp3 = ""
        If RsOp4 = "Y" Then Rs4.Close() : Conn4.Close() : RsOp4 = ""
        If RsOp5 = "Y" Then Rs5.Close() : Conn5.Close() : RsOp5 = ""
        If RsOp6 = "Y" Then Rs6.Close() : Conn6.Close() : RsOp6 = ""
        If RsOp7 = "Y" Then Rs7.Close() : Conn7.Close() : RsOp7 = ""
        If RsOp8 = "Y" Then Rs8.Close() : Conn8.Close() : RsOp8 = ""
        If RsOp9 = "Y" Then Rs9.Close() : Conn9.Close() : RsOp9 = ""
        If RsOp10 = "Y" Then Rs10.Close() : Conn10.Close() : RsOp10 = ""
        If RsOp11 = "Y" Then Rs11.Close() : Conn11.Close() : RsOp11 = ""
        If RsOp12 = "Y" Then Rs12.Close() : Conn12.Close() : RsOp12 = ""
        If RsOp13 = "Y" Then Rs13.Close() : Conn13.Close() : RsOp13 = ""
        If RsOp14 = "Y" Then Rs14.Close() : Conn14.Close() : RsOp14 = ""
        If RsOp15 = "Y" Then Rs15.Close() : Conn15.Close() : RsOp15 = ""
        If RsOp16 = "Y" Then Rs16.Close() : Conn16.Close() : RsOp16 = ""
        If RsOp17 = "Y" Then Rs17.Close() : Conn17.Close() : RsOp17 = ""
        If RsOp18 = "Y" Then Rs18.Close() : Conn18.Close() : RsOp18 = ""
        If RsOp19 = "Y" Then Rs19.Close() : Conn19.Close() : RsOp19 = ""
        If RsOp20 = "Y" Then Rs20.Close() : Conn20.Close() : RsOp20 = ""
    End Sub


    Public Sub CallPiRcPkfileForCmd0Trn2()
        Para = "PKAM"

        PINO = PINO
        PKNO = PKNO
        ChangePkBth = "N"
        ChosePkBth.BackColor = System.Drawing.Color.Yellow
        ChosePkBth.Text = Mid(PKNO, 1, 1)
        ' Outside LOCAL and AZURE the table is opened here; in those two modes Rs2 must already be
        ' open and indexed on PINUMBER, because the Seek below uses it unconditionally.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            ' Keyset cursor (1) with optimistic locking (3), opened as a direct table on the
            ' server side, which Seek and Index need with the Jet provider.
            Rs2.Open(SqlString2, Conn2, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else

        End If
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Not Rs2.EOF Then
            ' Replaces each DBNull with "" for type 202 (adVarWChar, a Unicode text column) and
            ' with 0 for any other type, so the reads and the Trim below never see DBNull; Update
            ' later writes these values back to the row.
            For I As Integer = 0 To Rs2.Fields.Count - 1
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
            ' A blank SHMK gets a default that depends on Version: for example, Version "CN"
            ' stores "2" in both the field and FRTCAC, and any other version stores "1".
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
            Rs2.Update()
            ' In batch-change mode the record is only prepared, and control passes to PkBthChoose
            ' instead of loading the packing data and view.
            If ChangePkBth = "Y" Then
                PkBthChoose()

                ChangePkBth = "" : Exit Sub
            End If
            CallRs5PiFile()
            ShowNowPkPi()
        Else
            ' No matching PI: the connection is closed only when this method would have opened it.
            ' RsOp2 becomes "N", which CloseRsConn also treats as not open.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            RsOp2 = "N"
            Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub PkFromPi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        ' FormBgn is "Y" only while ControlHide runs, so ControlHide can tell the first hiding at
        ' load apart from later calls.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        ' The size scales a fixed 7200 by 9600 base by the screen ratios; for example, ScrRate 0.1
        ' gives a height of 720.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' Mode "2" reuses the current PINO and PKNO and skips the toolbar; any other mode first
        ' clears the PI, packing-list and quantity state, then shows the toolbar.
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
            ChangePkBth = ""
            ShowMain()
        End If
    End Sub

    Sub ShowMain()
        BtnMainPi.Visible = True
        BtnMainPi.Top = Me.Top
        BtnMainPi.Left = Me.Left
        BtnMainPi.Height = ScrRate * 250
        BtnMainPi.Width = ScrRate2 * 800
        BtnMainPi.Text = "選主PI"
        '------------------------------------------
        LabelNowPi.Visible = True
        ' Each toolbar control starts where the previous one ends (Left + Width), so changing one
        ' width shifts every control to its right.
        LabelNowPi.Left = BtnMainPi.Left + BtnMainPi.Width
        LabelNowPi.Top = BtnMainPi.Top
        LabelNowPi.Width = ScrRate2 * 1500
        LabelNowPi.Height = ScrRate * 250
        LabelNowPi.AutoEllipsis = True
        LabelNowPi.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPi.BackColor = Color.White
        LabelNowPi.ForeColor = Color.Blue
        LabelNowPi.Text = "目前主P/I: " & PINO
        '--------------------
        LabelBth.Visible = True
        LabelBth.Top = Me.Top
        LabelBth.Left = LabelNowPi.Left + LabelNowPi.Width
        LabelBth.Height = ScrRate * 250
        LabelBth.Width = ScrRate2 * 1000
        LabelBth.TextAlign = ContentAlignment.MiddleCenter
        LabelBth.Text = "選批次"
        '-------------------------
        ChosePkBth.Visible = True
        ChosePkBth.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ChosePkBth.Top = Me.Top
        ChosePkBth.Left = LabelBth.Left + LabelBth.Width
        ChosePkBth.Height = ScrRate * 300
        ChosePkBth.Width = ScrRate2 * 500
        '------------------------------
        LabelNowPk.Visible = True
        LabelNowPk.Left = ChosePkBth.Left + ChosePkBth.Width
        LabelNowPk.Top = BtnMainPi.Top
        LabelNowPk.Width = ScrRate2 * 1500
        LabelNowPk.Height = ScrRate * 250
        LabelNowPk.AutoEllipsis = True
        LabelNowPk.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPk.BackColor = Color.White
        LabelNowPk.ForeColor = Color.Blue
        LabelNowPk.Text = "目前裝箱單: " & PKNO
        '-------------------------
        BtnShowPi.Visible = True
        BtnShowPi.AutoEllipsis = True
        BtnShowPi.Top = Me.Top
        BtnShowPi.Left = LabelNowPk.Left + LabelNowPk.Width + ScrRate2 * 100
        BtnShowPi.Height = ScrRate * 250
        BtnShowPi.Width = ScrRate2 * 2000
        BtnShowPi.Text = "選另一張PI加入此批出貨"
        ' Starts disabled, so adding another PI to the batch cannot be chosen from this screen as
        ' first shown.
        BtnShowPi.Enabled = False
        '--------------------
        BtnEnd.Visible = True
        BtnEnd.Top = Me.Top
        BtnEnd.Left = BtnShowPi.Left + BtnShowPi.Width
        BtnEnd.Height = ScrRate * 250
        BtnEnd.Width = ScrRate2 * 1000
        BtnEnd.Text = "結束作業"
        ' Lays out eleven help rows but fills text only in rows 0 to 5. The rows sit 280 apart
        ' below a 500 gap; with ScrRate 1 and Top 0, row 2 is at 250 + 500 + 560 = 1310.
        For I As Integer = 0 To 10
            LblExp(I).Visible = True
            LblExp(I).Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 500 + ScrRate * 280 * I
            LblExp(I).Left = 0
            LblExp(I).Height = ScrRate * 280
            LblExp(I).Width = ScrRate2 * 9200
            LblExp(I).BorderStyle = BorderStyle.None
            LblExp(I).AutoEllipsis = True
            LblExp(I).AutoSize = False
        Next
        LblExp(0).Text = "1. [選主P/I]: 進入此畫面第一件事就是選一張P/I來做裝箱單 ! 系統會偵測這張P/I是否有做過裝箱單 ! 如果有, 就會調最後一批的裝箱單"
        LblExp(1).Text = "   出來 ! 一但選好 主P/I 就不能更換, 只能更換批次 !"
        LblExp(2).Text = "2. [選批次]: 第二件事就是用主P/I的第幾批的裝箱單來存放出貨資料! 這個格子顯示的數字就是第幾批 [通常是 1-10 的數字] , 如果你點"
        LblExp(3).Text = "   選比內定批次的數字 + 1, 就表示你要用新的裝箱單來存放出貨資料. 如果選擇比內定批次小的數字, 就表示你要用那一批的裝箱單來修改"
        LblExp(4).Text = "   或增加出貨資料. 系統會自動偵測你能選擇的數字的 !"
        LblExp(5).Text = "4. 選另一張PI加入此批出貨: 本系統 1 批裝箱單可以出很多張訂單的貨. 不過要記住是同一客戶的訂單 ! 而且要選好 [主P/I] 後才能生效 !"

    End Sub

    Private Sub BtnEnd_Click(sender As Object, e As EventArgs) Handles BtnEnd.Click
        ' Every open pair is released before the form closes, because the recordsets live outside
        ' this handler.
        CloseRsConn()
        Close()
        EXPALL.Show()
    End Sub

    Private Sub BtnMainPi_Click(sender As Object, e As EventArgs) Handles BtnMainPi.Click
        ' Marks a main-PI choice, so if the PI is then loaded through CallPiRcPkfileForCmd0Trn2 it
        ' stops at the batch picker.
        ChangePkBth = "Y"
        CallPiRcdFile()
    End Sub

    Private Sub BtnShowPi_Click(sender As Object, e As EventArgs) Handles BtnShowPi.Click
        ' Rs5 and Conn5 are closed without checking RsOp5, so they must be open when this button
        ' is clicked.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        ' An empty PIRECORD recordset ends the screen here, after a message, instead of opening
        ' the PI list.
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !") : CloseRsConn() : Close() : EXPALL.Show() : Exit Sub
        End If
        ' These markers are set before PiQtRcdShow is called.
        TxtR1Show = "ODQTRCD" : BeginShowRs2 = "Y" : PiQtRcdShow()
    End Sub
    Public Sub CallPiRcdFile()
        ' Reuses Rs2 when it is already open, so pressing the main-PI button again does not open a
        ' second connection.
        If RsOp2 <> "Y" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !") : CloseRsConn() : Close() : EXPALL.Show() : Exit Sub
        End If
        TxtR1Show = "ODQTRCD" : BeginShowRs2 = "Y" : PiQtRcdShow()
    End Sub
End Class
