' Builds and drives the form's top toolbar row, an optional help panel, and the loading of the P/I
' record table that the later display step reads. ShowMain places each toolbar control directly to
' the right of the previous one and scales its size by ScrRate (heights) and ScrRate2 (widths). It
' then either shows nine help lines and a video button or hides the help labels, depending on
' Cmd0Trn. The main P/I button and the show-P/I button both end at the same check on Rs2. If Rs2
' is empty, the form closes and EXPALL is shown again; otherwise PiQtRcdShow runs. Rs2 is opened
' once through CallPiRcdFile and reused while RsOp2 is "Y".
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Dim BeginShowRs2, TxtR1Show As Object
    Public Sub ShowMain()
        InputTrn = "1"
        BtnMainPi.Visible = True
        ' Top and Left here are the form's own position properties, so the row starts at the
        ' form's Top and Left values rather than at zero.
        BtnMainPi.Top = Top
        BtnMainPi.Left = Left
        ' With ScrRate = 1 and ScrRate2 = 1 this button is 250 high and 800 wide; every other size
        ' in the row follows the same scaling.
        BtnMainPi.Height = ScrRate * 250
        BtnMainPi.Width = ScrRate2 * 800
        BtnMainPi.Text = "選主PI"

        LabelNowPi.Visible = True
        ' Each control's Left is the previous control's Left plus its Width, so widening any
        ' control pushes everything after it to the right.
        LabelNowPi.Left = BtnMainPi.Left + BtnMainPi.Width
        LabelNowPi.Top = BtnMainPi.Top
        LabelNowPi.Width = ScrRate2 * 1500
        LabelNowPi.Height = ScrRate * 250
        LabelNowPi.AutoEllipsis = True
        LabelNowPi.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPi.BackColor = Color.White
        LabelNowPi.ForeColor = Color.Blue
        LabelNowPi.Text = "目前主P/I: " & PINO


        LabelBth.Visible = True
        LabelBth.Top = Top
        LabelBth.Left = LabelNowPi.Left + LabelNowPi.Width
        LabelBth.Height = ScrRate * 250
        LabelBth.Width = ScrRate2 * 1000
        LabelBth.TextAlign = ContentAlignment.MiddleCenter
        LabelBth.Text = "選批次"


        ChosePkBth.Visible = True
        ChosePkBth.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ChosePkBth.Top = Top
        ChosePkBth.Left = LabelBth.Left + LabelBth.Width
        ' This box is 300 high while the other controls in the row are 250.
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
        LabelNowPk.Text = "目前裝箱單: " & PKNO

        BtnEnd.Visible = True
        BtnEnd.BackColor = Color.Yellow
        BtnEnd.ForeColor = Color.Red
        BtnEnd.Top = Top
        BtnEnd.Left = LabelNowPk.Left + LabelNowPk.Width
        BtnEnd.Height = ScrRate * 250
        BtnEnd.Width = ScrRate2 * 1000
        BtnEnd.Text = "結束作業"

        Dim M As Integer
        If Cmd0Trn = "1" Then
            ' Labels stack 280·ScrRate apart, starting 500·ScrRate below the button row; with
            ' ScrRate = 1, LblExp(2) sits at Top + 250 + 500 + 560.
            For M = 0 To 8
                LblExp(M).Visible = True
                LblExp(M).Top = BtnMainPi.Top + BtnMainPi.Height + (ScrRate * 500) + (ScrRate * 280 * M)
                LblExp(M).Left = ScrRate2 * 0

                LblExp(M).Height = ScrRate * 280
                LblExp(M).Width = ScrRate2 * 9600
                LblExp(M).AutoSize = True
            Next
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
            ' The video button is placed 500·ScrRate below the last help label, LblExp(8), which
            ' has empty text.
            BtnVideo1.Top = LblExp(8).Top + (ScrRate * 500)
            BtnVideo1.Left = 0
            BtnVideo1.Height = ScrRate * 400
            BtnVideo1.Width = ScrRate2 * 9600
            BtnVideo1.Text = "點此觀看實作教學影片 # 8 [最好看完這個影片]"
        Else
            ' This hide loop reaches index 10, so LblExp must hold at least eleven labels.
            For M = 0 To 10
                LblExp(M).Visible = False
            Next
        End If

    End Sub

    Private Sub BtnEnd_Click(sender As Object, e As EventArgs) Handles BtnEnd.Click
        ' Recordsets and connections are closed before the form closes and control returns to
        ' EXPALL.
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub BtnMainPi_Click(sender As Object, e As EventArgs) Handles BtnMainPi.Click

        ' ChangePkBth is set to "Y" before the P/I records are loaded and shown.
        ChangePkBth = "Y"
        Call CallPiRcdFile()


    End Sub
    Private Sub BtnShowPi_Click(sender As Object, e As EventArgs) Handles BtnShowPi.Click

        Rs5.Close()
        Conn5.Close()
        ' RsOp5 = "N" marks Rs5 as closed, just as RsOp2 = "Y" marks Rs2 as open.
        RsOp5 = "N"
        ' Rs2 must already be open here, for example from an earlier CallPiRcdFile.
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            TxtR1Show = "ODQTRCD"
            BeginShowRs2 = "Y"
            Call PiQtRcdShow()
        End If

    End Sub
    Public Sub CallPiRcdFile()
        ' The PIRECORD table is opened only once; later calls reuse the open Rs2.
        If RsOp2 <> "Y" Then
            Call AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The Index property works here because the recordset uses a server-side cursor and is
            ' opened with adCmdTableDirect.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' EOF or BOF right after opening means the table has no rows.
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            ' Both values are set before PiQtRcdShow is called.
            TxtR1Show = "ODQTRCD"
            BeginShowRs2 = "Y"
            Call PiQtRcdShow()
        End If
    End Sub
End Class
