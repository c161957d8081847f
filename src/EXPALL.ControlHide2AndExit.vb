' Hides groups of numbered menu buttons and handles leaving the program. ControlHide2 hides every
' button set except the one chosen by Mnu, and also restyles the hidden buttons. ControlHide3
' hides all thirteen sets and shows the tutor buttons instead. The exit handler first closes the
' shared Conn100 link if its flag says it is open. Then it branches on GoVer: in AZURE mode it
' counts rows waiting in a local Jet database and may hand off to ExpMix. In LOCAL mode it closes
' the local connections, and in any other mode it simply closes the form.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mnu values 0 to 12 each select one prefix, and that set is left untouched. For example, Mnu
    ''' = 3 keeps CmdOdrA0..CmdOdrA15 as they are, while the other twelve sets are hidden, taken out
    ''' of tab order and given a bold font of FontRate * 9 points (FontRate 1.2 gives 10.8 pt). A
    ''' Mnu outside 0 to 12 hides all thirteen sets. Controls are found by name, so a missing name
    ''' returns Nothing and the property set throws.
    ''' </summary>
    Public Sub ControlHide2()
        ' A whole-number Double joins to a string without a decimal part (3.0 gives "CmdQtA3"), so
        ' the names match Integer indices.
        Dim MnI As Double = 0
        ' The loop runs 16 times, for indices 0 through 15.
        Do While MnI <= 15
            If Mnu <> 0 Then Me.Controls("CmdQtA" & MnI).Visible = False : Me.Controls("CmdQtA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdQtA" & MnI).TabIndex = 0 : Me.Controls("CmdQtA" & MnI).TabStop = False
            If Mnu <> 1 Then Me.Controls("CmdPiA" & MnI).Visible = False : Me.Controls("CmdPiA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdPiA" & MnI).TabIndex = 0 : Me.Controls("CmdPiA" & MnI).TabStop = False
            If Mnu <> 2 Then Me.Controls("CmdFaA" & MnI).Visible = False : Me.Controls("CmdFaA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdFaA" & MnI).TabIndex = 0 : Me.Controls("CmdFaA" & MnI).TabStop = False
            If Mnu <> 3 Then Me.Controls("CmdOdrA" & MnI).Visible = False : Me.Controls("CmdOdrA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdOdrA" & MnI).TabIndex = 0 : Me.Controls("CmdOdrA" & MnI).TabStop = False
            If Mnu <> 4 Then Me.Controls("CmdCstmA" & MnI).Visible = False : Me.Controls("CmdCstmA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdCstmA" & MnI).TabIndex = 0 : Me.Controls("CmdCstmA" & MnI).TabStop = False
            If Mnu <> 5 Then Me.Controls("CmdCntyA" & MnI).Visible = False : Me.Controls("CmdCntyA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdCntyA" & MnI).TabIndex = 0 : Me.Controls("CmdCntyA" & MnI).TabStop = False
            If Mnu <> 6 Then Me.Controls("CmdAllA" & MnI).Visible = False : Me.Controls("CmdAllA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdAllA" & MnI).TabIndex = 0 : Me.Controls("CmdAllA" & MnI).TabStop = False
            If Mnu <> 7 Then Me.Controls("CmdPkgA" & MnI).Visible = False : Me.Controls("CmdPkgA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdPkgA" & MnI).TabIndex = 0 : Me.Controls("CmdPkgA" & MnI).TabStop = False
            If Mnu <> 8 Then Me.Controls("CmdPkg2A" & MnI).Visible = False : Me.Controls("CmdPkg2A" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdPkg2A" & MnI).TabIndex = 0 : Me.Controls("CmdPkg2A" & MnI).TabStop = False
            If Mnu <> 9 Then Me.Controls("CmdPayA" & MnI).Visible = False : Me.Controls("CmdPayA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdPayA" & MnI).TabIndex = 0 : Me.Controls("CmdPayA" & MnI).TabStop = False
            If Mnu <> 10 Then Me.Controls("CmdStkA" & MnI).Visible = False : Me.Controls("CmdStkA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdStkA" & MnI).TabIndex = 0 : Me.Controls("CmdStkA" & MnI).TabStop = False
            If Mnu <> 11 Then Me.Controls("CmdStatA" & MnI).Visible = False : Me.Controls("CmdStatA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdStatA" & MnI).TabIndex = 0 : Me.Controls("CmdStatA" & MnI).TabStop = False
            If Mnu <> 12 Then Me.Controls("CmdMtnA" & MnI).Visible = False : Me.Controls("CmdMtnA" & MnI).Font = New Font("細明體", CSng(FontRate * 9), (FontStyle.Bold)) : Me.Controls("CmdMtnA" & MnI).TabIndex = 0 : Me.Controls("CmdMtnA" & MnI).TabStop = False
            MnI += 1
        Loop
    End Sub
    ''' <summary>
    ''' Hides all thirteen sets whatever Mnu holds, and touches only Visible, leaving fonts and tab
    ''' settings as they are.
    ''' </summary>
    Public Sub ControlHide3()
        Dim I As Integer = 0
        Do While I <= 15
            LblExp0.Visible = False
            ' Only CmdTutor0 to CmdTutor5 are shown, while the hiding below covers indices 0 to
            ' 15.
            If I <= 5 Then Me.Controls("CmdTutor" & I).Visible = True
            Me.Controls("CmdQtA" & I).Visible = False
            Me.Controls("CmdPiA" & I).Visible = False
            Me.Controls("CmdFaA" & I).Visible = False
            Me.Controls("CmdOdrA" & I).Visible = False
            Me.Controls("CmdCstmA" & I).Visible = False
            Me.Controls("CmdCntyA" & I).Visible = False
            Me.Controls("CmdAllA" & I).Visible = False
            Me.Controls("CmdPkgA" & I).Visible = False
            Me.Controls("CmdPkg2A" & I).Visible = False
            Me.Controls("CmdPayA" & I).Visible = False
            Me.Controls("CmdStkA" & I).Visible = False
            Me.Controls("CmdStatA" & I).Visible = False
            Me.Controls("CmdMtnA" & I).Visible = False
            I += 1
        Loop
    End Sub
    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        ' RsOp100 = "Y" marks Rs100/Conn100 as open; resetting it to "N" stops a second close.
        If RsOp100 = "Y" Then
            Rs100.Close()
            Conn100.Close()
            Conn100 = Nothing
            RsOp100 = "N"
        End If
        '-----------------下班時必查此程式使用者是否還有放在資料庫的資料, 轉 P/I 沒未轉到歷史中
        If GoVer = "AZURE" Then
            ' Dir returns an empty string when the file does not exist; in that case
            ' ChkPiToHistory runs before the connection is opened.
            MdbPIHis = OperDir & "TOHISTORY.MDB"
            SqlPiHis = "TABLE1"
            If Trim(Dir(MdbPIHis)) = "" Then
                ChkPiToHistory()
            End If
            PiHisConn = New ADODB.Connection
            PiHisRs = New ADODB.Recordset
            ' Opens the file through the Jet 4.0 OLE DB provider, using PSWD as the database
            ' password.
            PiHisConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbPIHis & ";Jet OLEDB:Database Password=" & PSWD & ";")
            With PiHisRs
                ' A server-side keyset cursor opened table-direct on TABLE1 lets RecordCount
                ' return the real row count.
                .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                .Open(SqlPiHis, PiHisConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            End With
            GG1 = PiHisRs.RecordCount
            ' GG1 counts the P/I rows still waiting. On Yes, PIQT is set and ExpMix is shown, and
            ' this form and PiHisRs/PiHisConn stay open. On No, or when there are no rows, both
            ' are closed and the form is disposed.
            If GG1 > 0 Then
                MSG = "目前還有" & GG1 & " 張 P/I, 報價需要整合到各資料庫 !! 這些工作是由別台電腦留下的 !!" & vbCrLf & "" &
                vbCrLf & "1. 如果要現在做, 請點 確認 (Yes), 不要關機, 你可直接下班或去做別的事 !" & vbCrLf & "" &
                vbCrLf & "2. 不要現在做, 要離開系統 ! 請點 否 (NO) " & vbCrLf & ""
                STYLE = MsgBoxStyle.YesNo
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = vbYes Then
                    PIQT = "VMDOTOHISTORY"
                    ExpMix.Show()
                Else
                    PiHisRs.Close()
                    PiHisConn.Close()
                    Me.Dispose()
                    Me.Close()
                End If
            Else
                PiHisRs.Close()
                PiHisConn.Close()
                Me.Dispose()
                Me.Close()
            End If
        Else
            If GoVer = "LOCAL" Then
                ' ConnUser is closed only when ConOPUser is "Y". RsLocal, ConnLocal, PiHisRs and
                ' PiHisConn are closed without any check, so all four must be open here.
                Me.Text = "系統關擋中 !!! "
                If ConOPUser = "Y" Then
                    ConnUser.Close()
                End If
                RsLocal.Close()
                ConnLocal.Close()
                PiHisRs.Close()
                PiHisConn.Close()
                Me.Dispose()
                Me.Close()
            Else
                ' For any GoVer other than AZURE or LOCAL, no connection is closed here.
                Me.Dispose()
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Left empty, so all cleanup depends on leaving through CmdExit_Click.
    ''' </summary>
    Private Sub EXPALL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
End Class
