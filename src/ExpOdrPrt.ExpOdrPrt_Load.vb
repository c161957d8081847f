' Sets up a scrolling form at start-up and, based on the shared Para and PRTFORM values, either
' lists records in the DGd1 grid through CallPiQtRcdFile and PiQtRcdShow or offers three CmdChoose
' buttons. The first two buttons rewrite Para and PRTFORM, call CallPiQtRcdFile again and then
' fill the same grid. The third closes connections, closes the form and shows EXPALL again. When
' there is nothing to show, CmdEnd is enlarged and carries a message instead. TxtR1Show, Para2,
' ShowColum and BeginShow are set just before every PiQtRcdShow call, and CallCstmList opens the
' CSTMLIST table on either its own Jet connection or the shared TempConn, depending on GoVer.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    Dim T1 As Integer
    Dim g As Graphics
    Dim BeginShow As String
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Sub TEXTX()
    End Sub
    Sub ControlHide2()
    End Sub
    ''' <summary>
    ''' Any GoVer other than LOCAL or AZURE opens a new Jet 4.0 connection on CSTMLIST.MDB under
    ''' OCstmDir, using the PSWD password. Those two values instead set TempMdb and TempsqlStr and
    ''' leave CheckDbConnecting to supply TempConn. Both paths open Rs21 as a client-side keyset
    ''' table on index SNME and set RsOp21 to Y.
    ''' </summary>
    Sub CallCstmList()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoCstmList()
            ' Mdb21 ends with a semicolon so it can be joined straight onto the Jet OLEDB password
            ' key in the connection string.
            Mdb21 = OCstmDir & "CSTMLIST" & ".MDB;"
            SqlString21 = "CSTMLIST"
            Conn21 = New ADODB.ConnectionClass
            Rs21 = New ADODB.RecordsetClass
            Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb21 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs21.Index = "SNME"
            Rs21.Open(SqlString21, Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp21 = "Y"

        Else
            TempMdb = OCstmDir & "CSTMLIST" & ".MDB"
            TempsqlStr = "CSTMLIST"
            CheckDbConnecting()
            Rs21 = New ADODB.RecordsetClass
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs21.Index = "SNME"
            Rs21.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp21 = "Y"
        End If
    End Sub


    Private Sub ExpOdrPrt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics()
        T1 = 0
        ' FormBgn is Y only while ControlHide and CHANGETEXTBOXSTYLE run during load.
        FormBgn = "Y"
        Call ControlHide()
        Call CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha

        EXPALL.Visible = False
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        ' Heights scale by ScrRate and widths by ScrRate2. With both at 0.1, the form is 800 high
        ' and 1000 wide.
        Me.Height = 8000 * ScrRate
        Me.Width = 10000 * ScrRate2


        ' Resets the RsOp markers and MTN before this form opens any record set.
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        RsOpOdst = ""
        RsOpQtst = ""
        MTN = "N"

        Text3ControlAdd = ""

        ' Only ODPRNT and FALST list records at once, and PRTFORM copies Para here. Any other Para
        ' leaves PRTFORM unchanged, and that value decides whether the ODCHOP menu below appears.
        If Para = "ODPRNT" Or Para = "FALST" Then

            Text3ControlAdd = ""
            If Para = "ODPRNT" Then
                PRTFORM = "ODPRNT"
            End If

            If Para = "FALST" Then
                PRTFORM = "FALST"
            End If

            Call CallPiQtRcdFile()

            ' When Rs2None is Y, CmdEnd becomes a wide button with the end message and the grid is
            ' never filled.
            If Rs2None = "Y" Then
                CmdEnd.Visible = True
                CmdEnd.Top = 3500 * ScrRate
                CmdEnd.Left = 1000 * ScrRate2
                CmdEnd.Height = 600 * ScrRate
                CmdEnd.Width = 7600 * ScrRate2
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可印 !!! 請點此結束 !!"

            Else
                ' AdoOdstatu runs only for GoVer values other than LOCAL and AZURE, the same split
                ' used in CallCstmList.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoOdstatu()
                End If
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                ' Rows are cleared before PiQtRcdShow so rows from an earlier listing do not
                ' remain in the grid.
                DGd1.Rows.Clear()
                Call PiQtRcdShow()
            End If
        End If
        ' The buttons stack 1000 units apart. With ScrRate at 0.1, CmdChoose0, CmdChoose1 and
        ' CmdChoose2 get Top values of 100, 200 and 300.
        If PRTFORM = "ODCHOP" Then
            For i As Integer = 0 To 2
                ' Controls.Item finds each button by its name, so renaming CmdChoose0 through
                ' CmdChoose2 would break this loop.
                Controls.Item("CmdChoose" & CStr(i)).Visible = True
                Controls.Item("CmdChoose" & CStr(i)).Top = 1000 * ScrRate + ScrRate * i * 1000
                Controls.Item("CmdChoose" & CStr(i)).Left = 1000 * ScrRate2
                Controls.Item("CmdChoose" & CStr(i)).Height = 800 * ScrRate
                Controls.Item("CmdChoose" & CStr(i)).Width = 7600 * ScrRate2
            Next i
            CmdChoose0.Text = "如果你是要從訂單中選出要印的項目, 請點此按鈕 !!"
            CmdChoose1.Text = "如果你是要將選出要印的項目印出來, 請點此按鈕 !!"
            CmdChoose2.Text = "什麼都不做, 返回主畫面.  請點此按鈕 !!"
            MsgBox("請按 ENTER 鍵後進行選項 !!!")
        End If
    End Sub


    ''' <summary>
    ''' Reloads with Para set to ODCHOP and PRTFORM set to CHOITEM. If DontDoNow is Y or Rs2 is
    ''' empty, CmdEnd is shown; otherwise the menu hides and the grid is filled as it is on load.
    ''' </summary>
    Private Sub CmdChoose0_Click(sender As Object, e As EventArgs) Handles CmdChoose0.Click
        Para = "ODCHOP"
        PRTFORM = "CHOITEM"
        Call CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            CmdEnd.Visible = True
            CmdEnd.Top = 3500 * ScrRate
            CmdEnd.Left = 1000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 7600 * ScrRate2
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            ' RecordCount is read only when DontDoNow is not Y, so Rs2 must be open by this point.
            If Rs2.RecordCount = 0 Then
                CmdEnd.Visible = True
                CmdEnd.Top = 3500 * ScrRate
                CmdEnd.Left = 1000 * ScrRate2
                CmdEnd.Height = 600 * ScrRate
                CmdEnd.Width = 7600 * ScrRate2
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoOdstatu()
                End If
                CmdChoose1.Visible = False
                CmdChoose2.Visible = False
                CmdChoose0.Visible = False
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                Call PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as CmdChoose0_Click, but with Para set to ODPRNT and PRTFORM set to
    ''' CHOITEMPRT.
    ''' </summary>
    Private Sub CmdChoose1_Click(sender As Object, e As EventArgs) Handles CmdChoose1.Click
        Para = "ODPRNT"
        PRTFORM = "CHOITEMPRT"
        Call CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            CmdEnd.Visible = True
            CmdEnd.Top = 3500 * ScrRate
            CmdEnd.Left = 1000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 7600 * ScrRate2
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            If Rs2.RecordCount = 0 Then
                CmdEnd.Visible = True
                CmdEnd.Top = 3500 * ScrRate
                CmdEnd.Left = 1000 * ScrRate2
                CmdEnd.Height = 600 * ScrRate
                CmdEnd.Width = 7600 * ScrRate2
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoOdstatu()
                End If
                CmdChoose1.Visible = False
                CmdChoose2.Visible = False
                CmdChoose0.Visible = False
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                Call PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' CloseRsConn runs before Me.Close, then EXPALL, which load hid, is shown again.
    ''' </summary>
    Private Sub CmdChoose2_Click(sender As Object, e As EventArgs) Handles CmdChoose2.Click
        CmdChoose1.Visible = False
        CmdChoose2.Visible = False
        CmdChoose0.Visible = False
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
