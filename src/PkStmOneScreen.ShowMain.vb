' Lays out the packing-list form's top toolbar and connects its buttons. ShowMain places the main
' PI button, the current PI label, the batch label and combo box, the current packing-list label
' and the end button from left to right. Heights are scaled by ScrRate and widths by ScrRate2.
' When ExpTableStru.Cmd0Trn is "1", it also shows help text and a video button. Choosing a main PI
' opens the PIRECORD table once, guarded by RsOp2, and passes control to PiQtRcdShow. Ending the
' job closes the record sets and returns to EXPALL.
Imports VB = Microsoft.VisualBasic
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub ShowMain()
        InputTrn = "1"
        BtnMainPi.Visible = True
        BtnMainPi.Top = Me.Top
        BtnMainPi.Left = Me.Left
        BtnMainPi.Height = ScrRate * 250
        BtnMainPi.Width = ScrRate2 * 800
        BtnMainPi.Text = "選主PI"
        LabelNowPi.Visible = True
        ' Each control's Left is the previous control's Left plus its Width, so changing one width
        ' moves every control to its right.
        LabelNowPi.Left = BtnMainPi.Left + BtnMainPi.Width
        LabelNowPi.Top = BtnMainPi.Top
        LabelNowPi.Width = ScrRate2 * 1500
        LabelNowPi.Height = ScrRate * 250
        LabelNowPi.AutoEllipsis = True
        LabelNowPi.TextAlign = ContentAlignment.MiddleCenter
        LabelNowPi.BackColor = Color.White
        LabelNowPi.ForeColor = Color.Blue
        LabelNowPi.Text = "目前主P/I: " & ExpTableStru.PINO
        '   LabelBth
        LabelBth.Visible = True
        LabelBth.Top = Me.Top
        LabelBth.Left = LabelNowPi.Left + LabelNowPi.Width
        LabelBth.Height = ScrRate * 250
        LabelBth.Width = ScrRate2 * 1000
        LabelBth.TextAlign = ContentAlignment.MiddleCenter
        LabelBth.Text = "選批次"

        ChosePkBth.Visible = True
        ChosePkBth.Font = New Font("細明體", FontRate * 9)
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
        LabelNowPk.Text = "目前裝箱單: " & ExpTableStru.PKNO

        BtnEnd.Visible = True
        BtnEnd.Top = Me.Top
        BtnEnd.Left = LabelNowPk.Left + LabelNowPk.Width
        BtnEnd.Height = ScrRate * 250
        BtnEnd.Width = ScrRate2 * 1000
        BtnEnd.Text = "結束作業"
        If ExpTableStru.Cmd0Trn = "1" Then
            For f As Integer = 0 To 8
                LblExp(f).Visible = True
                ' Row f sits below the toolbar after a 500-unit gap, with a 280-unit step per row.
                ' For example, with ScrRate 1, top 0 and height 250, row 0 lands at 750 and row 8
                ' at 750 + 2240 = 2990.
                LblExp(f).Top = (BtnMainPi.Top + BtnMainPi.Height) + ScrRate * 500 + ScrRate * 280 * f
                LblExp(f).Left = ScrRate2 * 0
                LblExp(f).Height = ScrRate * 280
                LblExp(f).Width = ScrRate2 * 9600
                LblExp(f).AutoSize = True
            Next
            LblExp(0).Text = "1. [選主P/I]: 進入此畫面第一件事就是選一張P/I來做裝箱單 ! 系統會偵測這張P/I是否有做過裝箱單 ! 如果有, 就會調最後一批的裝箱單"
            LblExp(1).Text = "   出來 ! 一但選好 主P/I 就不能更換, 只能更換批次 !"
            LblExp(2).Text = "2. [選批次]: 第二件事就是用主P/I的第幾批的裝箱單來存放出貨資料! 這個格子顯示的數字就是第幾批 [通常是 1-10 的數字] , 如果你點"
            LblExp(3).Text = "   選比內定批次的數字 + 1, 就表示你要用新的裝箱單來存放出貨資料. 如果選擇比內定批次小的數字, 就表示你要用那一批的裝箱單來修改"
            LblExp(4).Text = "   或增加出貨資料. 系統會自動偵測你能選擇的數字的 !"
            LblExp(5).Text = "3. 選另一張PI加入此批出貨: 本系統 1 批裝箱單可以出很多張訂單的貨. 不過要記住是同一客戶的訂單 ! 而且要選好 [主P/I]後才能生效 !"
            LblExp(6).Text = " "
            LblExp(7).Text = "                                你可以觀看教學影片 # 8 [3分8秒處],[3分41秒處],[轉INVOICE-25分45秒處]"
            LblExp(8).Text = ""
            BtnVideo1.Visible = True
            BtnVideo1.Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            BtnVideo1.ForeColor = Color.Red
            ' The video button is placed 500 scaled units below LblExp(8), which is the last row
            ' and holds empty text.
            BtnVideo1.Top = LblExp(8).Top + ScrRate * 500
            BtnVideo1.Left = 0
            BtnVideo1.Height = ScrRate * 400
            BtnVideo1.Width = ScrRate2 * 9600
            BtnVideo1.Text = "點此觀看實作教學影片 # 8 [最好看完這個影片]"

        Else
            ' This hide loop reaches index 10, while the show loop stops at 8, so LblExp needs at
            ' least 11 elements.
            For g As Integer = 0 To 10
                LblExp(g).Visible = False
            Next
        End If
    End Sub

    Private Sub BtnMainPi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMainPi.Click
        ChangePkBth = "Y"
        CallPiRcdFile()
    End Sub
    Private Sub BtnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnd.Click
        ' The record sets are closed before this form closes, and then the EXPALL form is shown in
        ' its place.
        CloseRsConn()
        Me.Close()
        My.Forms.EXPALL.Show()
    End Sub

    Private Sub BtnShowPi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowPi.Click
        ' Closes the fifth record set and its connection and sets RsOp5 to "N". Rs2 must already
        ' be open, because its EOF and BOF are read next.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            CloseRsConn()
            Me.Close()
            My.Forms.EXPALL.Show()
            Exit Sub
        End If
        TxtR1Show = "ODQTRCD"
        BeginShowRs2 = "Y"
        PiQtRcdShow()
    End Sub


    Sub CallPiRcdFile()
        ' RsOp2 makes only the first call open the connection. Later calls reuse the Rs2 that is
        ' already open.
        If RsOp2 <> "Y" Then
            ExpTableStru.AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' Opens the Jet 4.0 OLE DB provider on PIRECORD.MDB, using the database password held
            ' in PSWD.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Setting Index needs the server-side cursor and the table-direct command type used on
            ' the next line.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' An empty table gives EOF or BOF, which shows a message, closes everything and returns to
        ' EXPALL, so PiQtRcdShow is never reached.
        If Rs2.EOF Or Rs2.BOF Then
            MsgBox("沒有任何資料 !")
            CloseRsConn()
            Me.Close()
            My.Forms.EXPALL.Show()
            Exit Sub
        End If
        ' BtnShowPi_Click sets these same two values before calling PiQtRcdShow.
        TxtR1Show = "ODQTRCD"
        BeginShowRs2 = "Y"
        PiQtRcdShow()

    End Sub
End Class
