' Gates the report, statistics and maintenance menu entries of the main form, then hands each
' chosen entry to another form. Most click handlers first require PwdOk to be "Y", then a "Y" in
' their own slot of Menu9, Menu11 or Menu12, and many also require MAUT to be "3" or "4". Failing
' the first check does nothing, while failing either of the later checks shows a message. A passed
' check writes a mode string into shared state (ExpTableStru.PIQT, Para or TfrOrNo) and then shows
' ExpAR, ExpStat, ExpMix or NetPath. The hover handlers set Mnu, call ControlHide2, and stack the
' submenu buttons under the hovered button, scaled by FontRate, ScrRate and ScrRate2.
Imports Microsoft.Win32                   '導入Microsoft.win32=>用于後晚期系統的時間設定
Imports System.Text                       '用于設定親子結構子階綁定的節點
Imports ADODB                             '導入ActiveX Data Object
Imports ADOX                              'Interop.ADOX

Imports System.Data.OleDb

Imports System.IO                         '導入system.io=>用于存取檔案
Imports System.Runtime.InteropServices    '導入與API函數dll之對話囗
Imports Microsoft.VisualBasic.PowerPacks

Imports System.Drawing.Printing
Imports System.Text.StringBuilder
Imports VB = Microsoft.VisualBasic
Imports System.Threading       ''Application Doing Event 檔

Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Private Sub CmdPayA6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA6.Click

        ' The nested checks run in a fixed order: login flag, then permission slot, then tier.
        ' Trim lets a padded "Y " pass, and a Nothing slot trims to "" and is refused.
        If PwdOk = "Y" Then
            If Trim(Menu9(6)) = "Y" Then
                ' Only MAUT values "3" and "4" pass, and the message says the feature needs the
                ' enterprise edition or above. Any other value, including an empty one, reaches
                ' the Else.
                If MAUT = "3" Or MAUT = "4" Then
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses permission slot Menu9(6), the same slot as CmdPayA6 and CmdPayA8, so one grant opens
    ''' all three.
    ''' </summary>
    Private Sub CmdPayA7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA7.Click  '----在AR中本次銷貨(部份)
        If PwdOk = "Y" Then
            If Trim(Menu9(6)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ' The mode is written before Show, so anything ExpAR reads from
                    ' ExpTableStru.PIQT as it opens sees "ARAD" rather than the last mode.
                    ExpTableStru.PIQT = "ARAD"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the same gates as CmdPayA7 and differs only in the mode string "AR".
    ''' </summary>
    Private Sub CmdPayA8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA8.Click    '-------在AR中總月份銷貨(成本與收款....)
        If PwdOk = "Y" Then
            If Trim(Menu9(6)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "AR"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks Menu9(11), the same slot CmdPayA11 uses, so this balance report and the search report
    ''' are granted together.
    ''' </summary>
    Private Sub CmdPayA9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA9.Click ''月底結算表
        If PwdOk = "Y" Then
            If Trim(Menu9(11)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "BAL"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks slot Menu9(10) and opens ExpAR in mode "ARJN".
    ''' </summary>
    Private Sub CmdPayA10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA10.Click '本月接單未出貨......
        If PwdOk = "Y" Then
            If Trim(Menu9(10)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "ARJN"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")

                End If
            Else
                MsgBox("你沒有權力使用此功能")

            End If
        End If

    End Sub
    ''' <summary>
    ''' Shares slot Menu9(11) with CmdPayA9 and passes mode "ARSEARCH".
    ''' </summary>
    Private Sub CmdPayA11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA11.Click  '查詢條件銷售
        If PwdOk = "Y" Then
            If Trim(Menu9(11)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "ARSEARCH"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")

                End If
            Else
                MsgBox("你沒有權力使用此功能")

            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks slot Menu9(12) and opens ExpAR in mode "BANK".
    ''' </summary>
    Private Sub CmdPayA12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA12.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(12)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "BANK"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")

                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks slot Menu9(13) and opens ExpAR in mode "BALL".
    ''' </summary>
    Private Sub CmdPayA13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPayA13.Click '出貨與收款總表,含PIQT1項目
        If PwdOk = "Y" Then
            If Trim(Menu9(13)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ExpTableStru.PIQT = "BALL"
                    ExpAR.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' MouseMove fires on every pointer move over CmdStk, so both buttons are laid out again and
    ''' get a new Font each time. This runs only when PwdOk is "Y", unlike the Stat and Mtn hovers.
    ''' </summary>
    Private Sub CmdStk_MouseMove(sender As Object, e As MouseEventArgs) Handles CmdStk.MouseMove
        If PwdOk = "Y" Then
            Mnu = 10
            ControlHide2()
            For I = 0 To 1
                ' Me.Controls looks buttons up by name. If a name is missing, the lookup gives
                ' Nothing and the property set throws.
                Me.Controls("CmdStkA" & I).Visible = True
                Me.Controls("CmdStkA" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
                ' Each button sits ScrRate*400 units below the previous one. With ScrRate 1,
                ' CmdStkA0 starts at CmdStk's bottom edge and CmdStkA1 starts 400 units lower.
                Me.Controls("CmdStkA" & I).Top = CmdStk.Top + CmdStk.Height + ScrRate * I * 400
                Me.Controls("CmdStkA" & I).Left = CmdStk.Left
                Me.Controls("CmdStkA" & I).Height = CmdStk.Height
                Me.Controls("CmdStkA" & I).Width = ScrRate2 * 2500
            Next
            ' Both entries are shown with blank captions.
            CmdStkA0.Text = ""
            CmdStkA1.Text = ""
        End If
    End Sub
    Private Sub CmdStat_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdStat.MouseEnter
        Label19.Visible = False
        ' Each hover stores its own Mnu number (10, 11, 12) before calling ControlHide2 and laying
        ' out its own buttons.
        Mnu = 11
        ControlHide2()

        ' Shows eight buttons, indices 0 to 7, in the same stacking as the CmdStk submenu.
        For I = 0 To 7
            Me.Controls("CmdStatA" & I).Visible = True
            Me.Controls("CmdStatA" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            Me.Controls("CmdStatA" & I).Top = CmdStat.Top + CmdStat.Height + ScrRate * I * 400
            Me.Controls("CmdStatA" & I).Left = CmdStat.Left
            Me.Controls("CmdStatA" & I).Height = CmdStat.Height
            Me.Controls("CmdStatA" & I).Width = ScrRate2 * 2500
        Next
        ' Only the first three buttons get captions, and CmdStatA3 to CmdStatA7 appear with empty
        ' text.
        CmdStatA0.Text = "客戶別接單統計"
        CmdStatA1.Text = "工廠別下單統計"
        CmdStatA2.Text = "年度總接單統計"
        CmdStatA3.Text = ""
        CmdStatA4.Text = ""
        CmdStatA5.Text = ""
        CmdStatA6.Text = ""
        CmdStatA7.Text = ""
        ' MAUT "0", "1" and "2" disable the three captioned buttons, while "3" and "4" enable
        ' them. Any other value leaves Enabled as it was, and CmdStatA3 to CmdStatA7 are never
        ' touched.
        If MAUT = "0" Then
            CmdStatA0.Enabled = False
            CmdStatA1.Enabled = False
            CmdStatA2.Enabled = False
        Else
            If MAUT = "1" Then
                CmdStatA0.Enabled = False
                CmdStatA1.Enabled = False
                CmdStatA2.Enabled = False
            Else
                If MAUT = "2" Then
                    CmdStatA0.Enabled = False
                    CmdStatA1.Enabled = False
                    CmdStatA2.Enabled = False
                Else
                    If MAUT = "3" Then
                        CmdStatA0.Enabled = True
                        CmdStatA1.Enabled = True
                        CmdStatA2.Enabled = True
                    Else
                        If MAUT = "4" Then
                            CmdStatA0.Enabled = True
                            CmdStatA1.Enabled = True
                            CmdStatA2.Enabled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CmdStatA0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA0.Click
        If PwdOk = "Y" Then
            If Trim(Menu11(0)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ' Para carries the mode to ExpStat and must be set before Show, as with PIQT
                    ' above.
                    Para = "CSBUY"
                    ExpStat.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    Private Sub CmdStatA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA1.Click
        If PwdOk = "Y" Then
            ' This button checks slot Menu11(2), not Menu11(1).
            If Trim(Menu11(2)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "FABUY"
                    ExpStat.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    Private Sub CmdStatA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA2.Click
        If PwdOk = "Y" Then
            ' The yearly total is guarded by slot Menu11(5).
            If Trim(Menu11(5)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "TOTAL"
                    ExpStat.Show()
                Else
                    MsgBox("企業版以上才有 !")

                End If
            Else
                MsgBox("你沒有權力使用此功能")

            End If
        End If
    End Sub

    Private Sub CmdStatA3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA3.Click

    End Sub
    Private Sub CmdStatA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA4.Click

    End Sub
    Private Sub CmdStatA5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStatA5.Click
        ' Shows the under-construction message without checking login or permission.
        MsgBox(" 建置中  !!!!")
    End Sub

    Private Sub CmdMtnStm_MouseEnter(sender As Object, e As EventArgs) Handles CmdMtnStm.MouseEnter
        Label19.Visible = False
        Mnu = 12
        ControlHide2()

        ' Eleven buttons, indices 0 to 10, are packed tighter than the other menus: 75% spacing
        ' and 75% height. They are also shifted 1000*ScrRate units left of CmdMtnStm.
        For I = 0 To 10
            Me.Controls("CmdMtnA" & I).Visible = True
            Me.Controls("CmdMtnA" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' With ScrRate 1 and I = 4, the offset is 4*400*0.75 = 1200 units below CmdMtnStm's
            ' bottom edge.
            Me.Controls("CmdMtnA" & I).Top = CmdMtnStm.Top + CmdMtnStm.Height + ScrRate * I * 400 * 0.75
            Me.Controls("CmdMtnA" & I).Left = CmdMtnStm.Left - 1000 * ScrRate
            Me.Controls("CmdMtnA" & I).Height = CmdMtnStm.Height * 0.75
            Me.Controls("CmdMtnA" & I).Width = ScrRate2 * 2500
        Next
        CmdMtnA0.Text = "*設定使用者"
        CmdMtnA1.Text = "*更新版本"
        CmdMtnA2.Text = "*檔案維修,系統備份"
        CmdMtnA3.Text = "*設定多幣別產品單位營業稅..."
        ' GoVer "SIN" sets the captions of buttons 4 to 6. For any other value, those captions
        ' tell the user to make the setting from the standalone version. The CmdMtnA4 and CmdMtnA5
        ' clicks check the same value.
        If GoVer = "SIN" Then
            CmdMtnA4.Text = "*區域網路版路徑設定(影片 #1)"
            CmdMtnA5.Text = "*產品圖片存放路徑設定(影片 #1)"
            CmdMtnA6.Text = "*如何設定網路版的路徑"
        Else
            CmdMtnA4.Text = "請從單機版做區網設定"
            CmdMtnA5.Text = "請從單機版做圖片設定"
            CmdMtnA6.Text = "請從單機版做雲端設定"
        End If
        CmdMtnA7.Text = "編號欄位詞句修改"
        CmdMtnA8.Text = "公司LOGO及各種簽名檔設定"
        CmdMtnA9.Text = "*升級成專案版"
        CmdMtnA10.Text = "嘜頭"
    End Sub

    ''' <summary>
    ''' Besides slot Menu12(0), this entry needs UserRight to equal exactly 999. If the slot is not
    ''' "Y", nothing happens and no message is shown.
    ''' </summary>
    Private Sub CmdMtnA0_Click(sender As Object, e As EventArgs) Handles CmdMtnA0.Click
        If PwdOk = "Y" Then
            If Trim(Menu12(0)) = "Y" Then
                If UserRight = 999 Then
                    ExpTableStru.PIQT = "SETUSER"
                    ExpMix.Show()
                Else
                    MsgBox("你沒有設定使用者的權限 !!!!")
                End If
            Else
            End If
        End If
    End Sub

    Private Sub CmdMtnA1_Click(sender As Object, e As EventArgs) Handles CmdMtnA1.Click
        ' No login or permission check runs before the update routine is called.
        InstallUpdateSyncWithInfo()
    End Sub

    ''' <summary>
    ''' File repair and backup is gated by slot Menu12(2) and needs no tier.
    ''' </summary>
    Private Sub CmdMtnA2_Click(sender As Object, e As EventArgs) Handles CmdMtnA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu12(2)) = "Y" Then
                ExpFileRepair.Show()

            Else
                MsgBox("你沒有權力使用此功能")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs only the login flag. It sets both PIQT and TfrOrNo to "SETMIX", so ExpMix opens the
    ''' same way as from CmdMtnA7.
    ''' </summary>
    Private Sub CmdMtnA3_Click(sender As Object, e As EventArgs) Handles CmdMtnA3.Click
        If PwdOk = "Y" Then
            ExpTableStru.PIQT = "SETMIX"
            TfrOrNo = "SETMIX"
            ExpMix.Show()
        End If
    End Sub

    Private Sub CmdMtnA4_Click(sender As Object, e As EventArgs) Handles CmdMtnA4.Click
        ' For any GoVer other than "SIN", the click does nothing and the caption explains why.
        If GoVer = "SIN" Then
            Para = "SETPATH"
            NetPath.Show()
        End If
    End Sub

    Private Sub CmdMtnA5_Click(sender As Object, e As EventArgs) Handles CmdMtnA5.Click
        If GoVer = "SIN" Then
            ' Uses the same NetPath form as CmdMtnA4 and tells the two uses apart only by Para.
            Para = "SETPICPATH"
            NetPath.Show()
        End If
    End Sub

    Private Sub CmdMtnA6_Click(sender As Object, e As EventArgs) Handles CmdMtnA6.Click
        ' The help folder is chosen by Version: "CN" selects the EXPCHS folder, and every other
        ' value selects EXPCHT. No login check applies.
        If Version = "CN" Then
            ExpBrarorexA.sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            ExpBrarorexA.sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        ' The file path is the folder plus "\LanSetUp.Mht". Dir returns "" when that file does not
        ' exist, which is the test that follows.
        ExpBrarorexA.sHelpFile = ExpBrarorexA.sStartupPath & "\LanSetUp.Mht"
        '********* Check if the help file can be found in the startup path. 檢查電腦中是否有手冊
        If Trim(Dir(ExpBrarorexA.sHelpFile)) = "" Then
            '******* If the file is missing, inform the user.   告知電腦中沒有該檔
            MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Exit Sub
            'If file exists, show the help. 檔案齊全，顯示操作手冊
        Else
            ' Opens the help file with LblHelp as the parent control of the help window.
            Help.ShowHelp(LblHelp, ExpBrarorexA.sHelpFile)
        End If

    End Sub

    ''' <summary>
    ''' Behaves exactly like CmdMtnA3 even though its menu caption differs.
    ''' </summary>
    Private Sub CmdMtnA7_Click(sender As Object, e As EventArgs) Handles CmdMtnA7.Click
        If PwdOk = "Y" Then
            ExpTableStru.PIQT = "SETMIX"
            TfrOrNo = "SETMIX"
            ExpMix.Show()
        End If
    End Sub

    Private Sub CmdMtnA8_Click(sender As Object, e As EventArgs) Handles CmdMtnA8.Click
        ' Opens ExpMix in mode "SETSIGN" without checking login or permission.
        ExpTableStru.PIQT = "SETSIGN"
        ExpMix.Show()
    End Sub

    Private Sub CmdMtnA9_Click(sender As Object, e As EventArgs) Handles CmdMtnA9.Click
        ' Opens ExpMix in mode "SETCASE" with no gate.
        ExpTableStru.PIQT = "SETCASE"
        ExpMix.Show()
    End Sub

    Private Sub CmdMtnA10_Click(sender As Object, e As EventArgs) Handles CmdMtnA10.Click
        ' Shows Form2 with no checks.
        Form2.Show()
    End Sub

    Private Sub CmdCmb_Click(sender As Object, e As EventArgs) Handles CmdCmb.Click
        ' Any CaseType other than "AO" gets the message that the feature needs a specific project
        ' version.
        If CaseType = "AO" Then

        Else
            MsgBox("建置中 !!!! 要特定的專案版才會有 !!")
        End If


    End Sub

End Class
