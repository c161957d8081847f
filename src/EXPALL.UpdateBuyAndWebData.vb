' Handles ClickOnce updates and the edition buttons, and syncs the local registration record with
' a text file downloaded from a web server. GetPcKey reads the first REGDATA row through
' CallAboutFile, then GETWEBDATA fetches a file named from version, computer name and key. If that
' read raises error 5, GETWEBDATA2 retries with the key alone. The text lands in TextFlash or
' TextFlashA, and DistributeStringWEB or DistributeStringWEB2 splits it into fields, checks the
' hardware string, and writes edition and expiry back. Shared state (Rs5, Conn5, RsOp5, MAUT, the
' WCPos counters) carries data between these calls.
Imports System.IO
Imports System.Net
Imports ADODB
Imports System.Deployment.Application
Imports System.Runtime.InteropServices

Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Public Sub InstallUpdateSyncWithInfo()
        Dim info As UpdateCheckInfo = Nothing


        ' Outside a ClickOnce network deployment the whole method does nothing and shows no
        ' message.
        If (ApplicationDeployment.IsNetworkDeployed) Then
            Dim ad As ApplicationDeployment = ApplicationDeployment.CurrentDeployment

            Try
                ' Either caught exception returns before info is read, so info is only
                ' dereferenced after a successful check.
                info = ad.CheckForDetailedUpdate()
            Catch dde As DeploymentDownloadException
                MessageBox.Show("The new version of the application cannot be downloaded at this time. " & vbLf & vbLf & "Please check your network connection, or try again later. Error: " & dde.Message)
                Return

            Catch ioe As InvalidOperationException
                MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application. Error: " & ioe.Message)

                Return
            End Try


            If (info.UpdateAvailable) Then
                Dim doUpdate As Boolean = True

                ' An optional update needs the user's OK; a required one proceeds with only an
                ' informational message.
                If Not info.IsUpdateRequired Then

                    Dim dr As DialogResult = MessageBox.Show("系統有新的版本發行了, 你要現在下載嗎 ?", "新版本下載", MessageBoxButtons.OKCancel)

                    If Not (DialogResult.OK = dr) Then
                        doUpdate = False
                    End If

                Else
                    ' Display a message that the app MUST reboot. Display the minimum required version.
                    MessageBox.Show("This application has detected a mandatory update from your current " & "version to version " & info.MinimumRequiredVersion.ToString() & ". The application will now install the update and restart.", "Update Available", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If


                If (doUpdate) Then
                    Try

                        ad.Update()
                        MessageBox.Show("新版本已更新, 將關閉程式並重新啟動 !")
                        ' Restart is called right after Exit so the updated deployment starts in a
                        ' new process.
                        Application.Exit()

                        System.Windows.Forms.Application.Restart()


                    Catch dde As DeploymentDownloadException
                        MessageBox.Show("Cannot install the latest version of the application. " & vbLf & vbLf & "Please check your network connection, or try again later.")
                        Return

                    End Try
                End If

            Else
                MessageBox.Show("目前已是最新版了, 無需更新 !")
            End If
        End If

    End Sub

    Private Sub CmdChgVer_Click(sender As System.Object, e As System.EventArgs) Handles CmdChgVer.Click

        If MAUT = "0" Then
            Message = "你目前使用的是本系統的 [免費版] , 可於此修改成. 0 免費版 1 簡易版 2 專業版 3 企業版你只需要輸入 0 或 1 或 2 或 3 就好 !!"
        End If
        If MAUT = "1" Then
            Message = "你目前使用的是本系統的 [簡易版] , 可於此修改成. 0 免費版 1 簡易版 2 專業版 3 企業版你只需要輸入 0 或 1 或 2 或 3 就好 !!"
        End If
        If MAUT = "2" Then
            Message = "你目前使用的是本系統的 [專業版] , 可於此修改成. 0 免費版 1 簡易版 2 專業版 3 企業版你只需要輸入 0 或 1 或 2 或 3 就好 !!"
        End If
        If MAUT = "3" Then
            Message = "你目前使用的是本系統的 [企業版] , 可於此修改成. 0 免費版 1 簡易版 2 專業版 3 企業版你只需要輸入 0 或 1 或 2 或 3 就好 !!"
        End If
        ' The current edition code is the InputBox default, so pressing Enter keeps it.
        DefaultValue = MAUT
        Title = "更換版本, "
        Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
        ' MAUT takes the trimmed input even when it is not 0 to 3 (Cancel gives an empty string).
        ' In that case ChangeVerSta is not called and the title is left unchanged.
        MAUT = Trim(Myvalue)
        If MAUT = "0" Or MAUT = "1" Or MAUT = "2" Or MAUT = "3" Then
            Call ChangeVerSta()

            If MAUT = "0" Then
                ' Major and Minor are joined by a dot but Revision follows Minor directly, so
                ' version 2.3 with revision 15 shows as "2.315".
                Me.Text = "貿易尖兵出口作業系統[免費版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & _
                          " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
            End If
            If MAUT = "1" Then
                Me.Text = "貿易尖兵出口作業系統[簡易版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & _
                          " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
            End If
            If MAUT = "2" Then
                Me.Text = "貿易尖兵出口作業系統[專業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & _
                          " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
            End If
            If MAUT = "3" Then
                Me.Text = "貿易尖兵出口作業系統[企業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & _
                          " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
            End If
        End If

    End Sub

    Private Sub CmdMenu_Click(sender As Object, e As EventArgs) Handles CmdMenu.Click

        OperExplain.Show()

    End Sub

    Private Sub CmdExtend_Click(sender As System.Object, e As System.EventArgs) Handles CmdExtend.Click

        Para = "extend"
        BuyRegist.Show()

    End Sub

    Private Sub CmdTfrBuy_Click(sender As System.Object, e As System.EventArgs) Handles CmdTfrBuy.Click

        ' Para is set from CaseType before BuyRegist is shown: ENT, PRO or STD give "TFR", FREE
        ' gives "FREE", and any other value, including empty, gives "CASE".
        If CaseType = "ENT" Or CaseType = "PRO" Or CaseType = "STD" Then
            Para = "TFR"
            BuyRegist.Show()
            Exit Sub
        End If

        If CaseType = "FREE" Then
            Para = "FREE"
            BuyRegist.Show()
            Exit Sub
        End If
        Para = "CASE"
        BuyRegist.Show()
    End Sub

    Private Sub CmdCardBuy_Click(sender As System.Object, e As System.EventArgs) Handles CmdCardBuy.Click
        MsgBox("請上我們的網站 https://www.vendor.example 去採購 !!!!")

    End Sub

    Private Sub CmdSeed_Click(sender As System.Object, e As System.EventArgs) Handles CmdSeed.Click

        Para = "FREE"
        BuyRegist.Show()

    End Sub

    Public Sub CallAboutFile()
        ' The path ends with a semicolon so that appending "Jet OLEDB:..." in the connection
        ' string forms a separate property.
        Mdb5 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString5 = "REGDATA"
        Conn5 = CreateObject("ADODB.Connection")
        Rs5 = CreateObject("ADODB.Recordset")
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=DB_PASSWORD;")
        Rs5.CursorLocation = 2
        ' Opens REGDATA directly as a table with a server-side keyset cursor and optimistic
        ' locking, so field edits can be written back with Update. RsOp5 marks it open, and every
        ' caller here closes Rs5 and Conn5 and resets RsOp5 to "N".
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
    End Sub

    Public Sub GetPcKey()
        ' Only the first REGDATA row is read. These four values must be loaded before GETWEBDATA,
        ' which builds its file name from them and later compares HdStrPC.
        Call CallAboutFile()
        Rs5.MoveFirst()
        KeyStrPc = Trim(Rs5.Fields("REGKEY").Value)
        HdStrPC = Trim(Rs5.Fields("NOWHDNO").Value)
        PCVer = Trim(Rs5.Fields("VERATTR").Value)
        ComputerStr = Trim(Rs5.Fields("COMPUTERNAME").Value)
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Call GETWEBDATA()

    End Sub

    Public Sub GETWEBDATA()
        ' The finish label is reached both on error and on normal completion; with no error
        ' Err.Number is 0, so the else branch runs.
        On Error GoTo finish

        Dim TEXTFN As String '網站路徑/檔名
        Dim downloadwebreader As System.IO.StreamReader
        Dim webaccess As System.Net.WebClient

        ' For version P, computer PC1 and key K9, the file name is "P-PC1-K9.TXT".
        TEXTFN = "https://www.vendor.example/CSTMTXT/" & PCVer & "-" & ComputerStr & "-" & KeyStrPc & ".TXT"

        webaccess = New System.Net.WebClient

        downloadwebreader = New System.IO.StreamReader(webaccess.OpenRead(TEXTFN))
        TextFlash.Text = downloadwebreader.ReadToEnd()
        downloadwebreader.Close()

finish:
        ' Only error 5 triggers the key-only retry. Any other error number still sets RegOK to "Y"
        ' and parses TextFlash as it stands.
        If Err.Number = 5 Then
            Call GETWEBDATA2()
        Else
            RegOK = "Y"
            Call DistributeStringWEB()

        End If

    End Sub

    Public Sub GETWEBDATA2()
        On Error GoTo finish

        Dim TEXTFN As String '網站路徑/檔名
        Dim downloadwebreader As System.IO.StreamReader
        Dim webaccess As System.Net.WebClient

        ' Fallback file named only by the key, e.g. "K9.TXT".
        TEXTFN = "https://www.vendor.example/CSTMTXT/" & KeyStrPc & ".TXT"

        webaccess = New System.Net.WebClient

        downloadwebreader = New System.IO.StreamReader(webaccess.OpenRead(TEXTFN))
        TextFlashA.Text = downloadwebreader.ReadToEnd()
        downloadwebreader.Close()

finish:
        ' When this read also fails with error 5, the machine is marked unregistered and the
        ' form's control box is enabled.
        If Err.Number = 5 Then
            Me.ControlBox = True
            RegOK = "N"
            HdChk = "OK"
        Else
            RegOK = "Y"
            Call DistributeStringWEB2()
        End If

    End Sub

    Public Sub DistributeStringWEB()

        ' The text is expected as key/aut=ver*hd^date{computer} followed by trailing characters.
        ' InStr returns the first occurrence of each delimiter, or 0 when it is missing.
        WCPos1 = InStr(1, Trim(TextFlash.Text), "/")
        WCPos2 = InStr(1, Trim(TextFlash.Text), "=")
        WCPos3 = InStr(1, Trim(TextFlash.Text), "*")
        WCPos4 = InStr(1, Trim(TextFlash.Text), "^")
        WCPos5 = InStr(1, Trim(TextFlash.Text), "{")
        WCPos6 = InStr(1, Trim(TextFlash.Text), "}")

        KeyStrWeb = "" : LangStrWeb = "" : HdStrWeb = "" : DateStrWeb = ""

        If WCPos1 > 1 Then
            KeyStrWeb = Trim(Mid(TextFlash.Text, 1, WCPos1 - 1))
        Else
            KeyStrWeb = ""
        End If
        ' Each field is taken only when its closing delimiter lies after the previous one,
        ' otherwise it is empty. For "AB/2=PRO*H1^2030-1-1{PC1}9Z" this gives key "AB", aut "2",
        ' ver "PRO", hd "H1", date "2030-1-1" and computer "PC1".
        If WCPos2 > WCPos1 Then
            WebAut = Trim(Mid(TextFlash.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1))
        Else
            WebAut = ""
        End If
        If WCPos3 > WCPos2 Then
            WebVer = Trim(Mid(TextFlash.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1))
        Else
            WebVer = ""
        End If
        If WCPos4 > WCPos3 Then
            HdStrWeb = Trim(Mid(TextFlash.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1))
        Else
            HdStrWeb = ""
        End If
        If WCPos5 > WCPos4 Then
            DateStrWeb = Trim(Mid(TextFlash.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1))
        Else
            DateStrWeb = ""
        End If
        If WCPos6 > WCPos5 Then
            ComputerStrWeb = Trim(Mid(TextFlash.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
            ' Takes the second-to-last character of the trimmed text; in the example above, length
            ' 27 gives position 26, "9".
            KeyTfrStr = Trim(Mid(TextFlash.Text, Len(Trim(TextFlash.Text)) - 1, 1))
        Else
            ComputerStrWeb = ""
            KeyTfrStr = ""
        End If

        ' Counters are shared module state, so they are reset once parsing is done.
        WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0

        ' When the web hardware string differs from the local one, the record is left unchanged
        ' unless MAUT is "4", in which case it is still updated.
        If Trim(HdStrWeb) <> Trim(HdStrPC) Then
            If MAUT <> "4" Then
                MsgBox("您的金鑰已經經由合法程序轉到別的電腦了, 請點   [付款後展期]   經由合法程序轉回這台電腦 ! ")
                HdChk = "NOTOK"
            Else
                Call CallAboutFile()
                Rs5.MoveFirst()
                ' Edition "0" leaves EXPIRYDATE untouched; other editions require DateStrWeb to
                ' convert with CDate, or the assignment raises an error.
                If WebAut <> "0" Then
                    Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
                End If

                Rs5.Fields("AUT").Value = WebAut
                Rs5.Fields("VERATTR").Value = WebVer
                Rs5.Update()
                ' MAUT is reloaded from the saved record so the in-memory edition matches what was
                ' just written.
                MAUT = Rs5.Fields("AUT").Value
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

            End If

        Else
            Call CallAboutFile()
            Rs5.MoveFirst()
            If WebAut <> "0" Then
                Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
            End If

            Rs5.Fields("AUT").Value = WebAut
            Rs5.Fields("VERATTR").Value = WebVer
            Rs5.Update()
            MAUT = Rs5.Fields("AUT").Value
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"

        End If

    End Sub

    Public Sub DistributeStringWEB2()

        WCPos1 = InStr(1, Trim(TextFlashA.Text), "/")
        WCPos2 = InStr(1, Trim(TextFlashA.Text), "=")
        WCPos3 = InStr(1, Trim(TextFlashA.Text), "*")
        WCPos4 = InStr(1, Trim(TextFlashA.Text), "^")
        WCPos5 = InStr(1, Trim(TextFlashA.Text), "{")
        WCPos6 = InStr(1, Trim(TextFlashA.Text), "}")

        KeyStrWeb = "" : LangStrWeb = "" : HdStrWeb = "" : DateStrWeb = ""

        If WCPos1 > 1 Then
            KeyStrWeb = Trim(Mid(TextFlashA.Text, 1, WCPos1 - 1))
        Else
            KeyStrWeb = ""
        End If
        If WCPos2 > WCPos1 Then
            WebAut = Trim(Mid(TextFlashA.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1))
        Else
            WebAut = ""
        End If
        If WCPos3 > WCPos2 Then
            WebVer = Trim(Mid(TextFlashA.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1))
        Else
            WebVer = ""
        End If
        If WCPos4 > WCPos3 Then
            HdStrWeb = Trim(Mid(TextFlashA.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1))
        Else
            HdStrWeb = ""
        End If
        If WCPos5 > WCPos4 Then
            DateStrWeb = Trim(Mid(TextFlashA.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1))
        Else
            DateStrWeb = ""
        End If
        If WCPos6 > WCPos5 Then
            ComputerStrWeb = Trim(Mid(TextFlashA.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
            KeyTfrStr = Trim(Mid(TextFlashA.Text, Len(Trim(TextFlashA.Text)) - 1, 1))
        Else
            ComputerStrWeb = ""
            KeyTfrStr = ""
        End If

        WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0

        ' Unlike DistributeStringWEB there is no MAUT "4" case here: any hardware mismatch shows
        ' the message and End terminates the program, so the record update below is never reached.
        If Trim(HdStrWeb) <> Trim(HdStrPC) Then

            MsgBox("您的金鑰已經經由合法程序轉到別的電腦了, 請點   [付款後展期]   經由合法程序轉回這台電腦 ! ")
            HdChk = "NOTOK"
            End

        End If

        Call CallAboutFile()
        Rs5.MoveFirst()
        If WebAut <> "0" Then
            ' Same rule as in DistributeStringWEB: expiry is written only for a non-zero edition
            ' and needs a date string CDate accepts.
            Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
        End If

        Rs5.Fields("VERATTR").Value = WebVer
        Rs5.Fields("AUT").Value = WebAut
        Rs5.Update()
        MAUT = Rs5.Fields("AUT").Value
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"

    End Sub

End Class
