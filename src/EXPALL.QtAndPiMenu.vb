' Click handlers for the CmdQtA and CmdPiA menu buttons, plus a mouse-over handler that lays out
' and enables the P/I submenu. Each click handler checks the shared login flag PwdOk, a per-button
' flag in Menu0 or Menu1 indexed by the button number, and often the MAUT level. It then writes
' shared values (Para with Cmd0Trn, or PIQT) before showing ExpPiQtStm, ExpMix or ExpExcelToAdo,
' so those values are already set when the form appears. Refusals are reported with MsgBox, while
' a PwdOk value outside the accepted ones ends a handler with no message. The mouse-over handler
' also drives a tutorial step by sending a scaled screen point to mouse_event and starting Timer1.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires PwdOk to be exactly "Y" (unlike CmdQtA2 and CmdQtA3, "X" is not accepted), the
    ''' Menu0(0) flag, and any MAUT other than "0"; only then are Para and Cmd0Trn set and
    ''' ExpPiQtStm shown.
    ''' </summary>
    Private Sub CmdQtA0_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA0.Click

        ' Any PwdOk other than "Y" falls through to End Sub with no message.
        If PwdOk = "Y" Then
            If Trim(Menu0(0)) = "Y" Then
                If MAUT <> "0" Then
                    ' Para and Cmd0Trn are shared values assigned before Show, so they are in
                    ' place when ExpPiQtStm is displayed; CmdQtA1 differs only in checking
                    ' Menu0(1) and passing "QTAM".
                    Para = "QTAD"
                    Cmd0Trn = "1"
                    ExpPiQtStm.Show()
                Else
                    MsgBox("簡易版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    Private Sub CmdQtA1_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA1.Click

        If PwdOk = "Y" Then
            If Trim(Menu0(1)) = "Y" Then
                If MAUT <> "0" Then
                    Para = "QTAM"
                    Cmd0Trn = "1"
                    ExpPiQtStm.Show()
                Else
                    MsgBox("簡易版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts PwdOk "Y" or "X". The tutorial step runs before the permission check, so TutorTrn
    ''' becomes 101 and ControlHide3 runs even when the Menu0(2) or MAUT check then refuses.
    ''' </summary>
    Private Sub CmdQtA2_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA2.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If
            If Trim(Menu0(2)) = "Y" Then
                ' Both MAUT "0" and "1" are refused here; "2", "3", "4" or any other value pass.
                If MAUT <> "0" And MAUT <> "1" Then
                    Para = "QTAD"
                    Cmd0Trn = "1"
                Else
                    MsgBox("專業版以上才有 !")
                End If

            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors CmdQtA2, using Menu0(3) and Para "QTAM".
    ''' </summary>
    Private Sub CmdQtA3_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA3.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If

            If Trim(Menu0(3)) = "Y" Then
                If MAUT <> "0" And MAUT <> "1" Then
                    Para = "QTAM"
                    Cmd0Trn = "1"
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a notice only and changes no shared state; CmdQtA11, CmdQtA12 and CmdPiA4 behave the
    ''' same way.
    ''' </summary>
    Private Sub CmdQtA4_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA4.Click
        MsgBox("此程式已併入修改程式中 !! 由修改程式進入即可 !!!")
    End Sub

    ''' <summary>
    ''' Shows a multi-line instruction message joined with vbCrLf and changes no state.
    ''' </summary>
    Private Sub CmdQtA5_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA5.Click
        MsgBox("此程式已併入修改程式中 !! 由修改程式進入即可 !!!" & vbCrLf &
               "1. 請將圖片檔 COPY 到 C:\TOPEXP\PICTURE 的目錄 [單機] 或 " & vbCrLf &
               "   伺服器電腦名\分享資料夾\Jalmetro01\PICTURE 的目錄 [網路] ! " & vbCrLf &
               "2. 圖片的檔名請用 產品的公司編號.JPG 或 .PNG 或 .BMP " & vbCrLf &
               "3. 在修改程序中選轉EXCEL, 再選附圖片... 就可將圖片崁進 EXCEL !")

    End Sub

    ''' <summary>
    ''' The gate here is Menu0(6) plus MAUT exactly "4", with no PwdOk test; the route is chosen
    ''' through PIQT, not Para, before ExpExcelToAdo is shown.
    ''' </summary>
    Private Sub CmdQtA6_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA6.Click

        If Trim(Menu0(6)) = "Y" Then
            If MAUT = "4" Then
                PIQT = "CSXLSINQT"
                ExpExcelToAdo.Show()
            Else
                MsgBox("此功能複雜, 必須教導, 專案版才有")
            End If
        Else
            MsgBox("你沒有權力使用此功能")
        End If

    End Sub

    ''' <summary>
    ''' No MAUT check here: any level passes once PwdOk is "Y" and Menu0(7) is "Y".
    ''' </summary>
    Private Sub CmdQtA7_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA7.Click

        If PwdOk = "Y" Then
            If Trim(Menu0(7)) = "Y" Then
                Para = "QTR"
                Cmd0Trn = "1"
                ExpPiQtStm.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only MAUT "3" or "4" pass; "0" through "2" get the refusal message.
    ''' </summary>
    Private Sub CmdQtA8_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA8.Click
        If PwdOk = "Y" Then
            If Trim(Menu0(8)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "QTPRC"
                    Cmd0Trn = "1"
                    ExpPiQtStm.Show()
                Else
                    MsgBox("企業版或專案版才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same MAUT "3"/"4" gate as CmdQtA8, but it routes through PIQT to ExpMix instead of through
    ''' Para to ExpPiQtStm.
    ''' </summary>
    Private Sub CmdQtA9_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA9.Click

        If PwdOk = "Y" Then
            If Trim(Menu0(9)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    PIQT = "QTCOPY"
                    ExpMix.Show()
                Else
                    MsgBox("企業版或專案版才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refuses MAUT "0" and "1", and passes "QTTOPI" through PIQT to ExpMix.
    ''' </summary>
    Private Sub CmdQtA10_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA10.Click

        If PwdOk = "Y" Then
            If Trim(Menu0(10)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    PIQT = "QTTOPI"
                    ExpMix.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    Private Sub CmdQtA11_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA11.Click
        MsgBox("此程式已併入修改程式中 !! 由修改程式進入即可 !!!")
    End Sub

    Private Sub CmdQtA12_Click(sender As System.Object, e As System.EventArgs) Handles CmdQtA12.Click
        MsgBox("此程式已併入修改程式中 !! 由修改程式進入即可 !!!")
    End Sub


    ''' <summary>
    ''' Hovering over CmdPiStm builds the P/I submenu. It sets Mnu to 1, hides other controls
    ''' through ControlHide2, positions, captions and enables CmdPiA0 to CmdPiA14 according to MAUT,
    ''' and then runs a tutorial pointer step.
    ''' </summary>
    Private Sub CmdPiStm_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles CmdPiStm.MouseMove
        Label19.Visible = False
        Mnu = 1
        Call ControlHide2()

        ' i is a Double, but whole-number Doubles concatenate without decimals, giving the names
        ' "CmdPiA0" to "CmdPiA14". Each name must be a direct child control of the form, or the
        ' property access fails. The same variable is reused for the CmdTutor loop below.
        Dim i As Double
        For i = 0 To 14
            Controls("CmdPiA" & i).Visible = True
            Controls("CmdPiA" & i).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Rows are stacked 300*ScrRate apart (400*0.75) below the bottom edge of CmdPiStm. For
            ' example, with ScrRate 1 and CmdPiStm at Top 100 and Height 40, CmdPiA2 lands at 140
            ' + 600 = 740 and is 30 high.
            Controls("CmdPiA" & i).Top = CmdPiStm.Top + CmdPiStm.Height + ScrRate * i * 400 * 0.75
            Controls("CmdPiA" & i).Left = CmdPiStm.Left
            Controls("CmdPiA" & i).Height = CmdPiStm.Height * 0.75
            ' The first two rows carry long captions, so they are widened to 5500*ScrRate2 and
            ' coloured blue; the rest use 2500*ScrRate2.
            If i = 0 Or i = 1 Then
                Controls("CmdPiA" & i).ForeColor = Color.Blue '藍色
                Controls("CmdPiA" & i).Width = ScrRate2 * 5500
            Else
                Controls("CmdPiA" & i).Width = ScrRate2 * 2500
            End If
        Next i

        CmdPiA0.Text = "*(A)製作新的官式發票同時整合總檔,客戶,工廠檔...[看教學影片 #5]"
        CmdPiA1.Text = "*(A)官式發票資料修改同時整合總檔,客戶,工廠檔...[看教學影片 #5]"
        CmdPiA2.Text = ""
        CmdPiA3.Text = ""
        CmdPiA4.Text = ""
        ' The MAUT branches below overwrite the Enabled value set here for CmdPiA5, so this test
        ' only settles its caption wording.
        If MAUT = "4" Then
            CmdPiA5.Text = "客戶EXCEL轉成 P/I"
            CmdPiA5.Enabled = True
        Else
            CmdPiA5.Text = "客戶EXCEL表轉成 P/I"
            CmdPiA5.Enabled = False
        End If
        CmdPiA6.Text = ""
        CmdPiA7.Text = "*官票記錄查詢修改刪項"
        CmdPiA8.Text = "*官式發票重算單價"
        CmdPiA9.Text = "*官式發票資料複製"
        ' CMdPiA10 gets a caption only when CaseType is "RT"; otherwise it is blank but may still
        ' be enabled by the MAUT branches.
        If CaseType = "RT" Then
            CMdPiA10.Text = "*官式發票轉報價單"
        Else
            CMdPiA10.Text = ""
        End If
        CmdPiA11.Text = "*官式發票毛利分析"
        CmdPiA12.Text = "*印工廠詢價單"
        ' CmdPiA13 is captioned only when GoVer is "LOCAL" or "VM".
        If GoVer = "LOCAL" Or GoVer = "VM" Then
            CmdPiA13.Text = "P/I 未整合到各資料庫的整合作業"
        Else
            CmdPiA13.Text = ""
        End If
        CmdPiA14.Text = ""
        ' Enable pattern by MAUT: "0" enables only A0, A1 and A7; "1" adds A4 and A12; "2" adds
        ' A2, A3, A10 and A11; "3" also enables A8, A9, A13 and A14; any other value enables all
        ' fifteen, including A5 and A6.
        If MAUT = "0" Then
            CmdPiA0.Enabled = True '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
            CmdPiA1.Enabled = True '官式發票資料修改 (同時匯入客戶檔, 總檔)
            CmdPiA2.Enabled = False '製作新的官式發票 (同時匯入客戶檔)
            CmdPiA3.Enabled = False '官式發票修改 (同時匯入客戶檔) 
            CmdPiA4.Enabled = False '製作新的官式發票資料 (舊)
            CmdPiA5.Enabled = False '客戶EXCEL表轉成 P/I
            CmdPiA6.Enabled = False
            CmdPiA7.Enabled = True '官票記錄查詢修改刪項
            CmdPiA8.Enabled = False '官式發票重算單價
            CmdPiA9.Enabled = False '官式發票資料複製
            CMdPiA10.Enabled = False '官式發票轉報價單
            CmdPiA11.Enabled = False '官式發票毛利分析
            CmdPiA12.Enabled = False '印工廠詢價單
            CmdPiA13.Enabled = False ' P/I 未整合到各資料庫的整合作業
            CmdPiA14.Enabled = False
        Else
            ' This branch leaves CmdPiA13 and CmdPiA14 untouched, so they keep whatever Enabled
            ' state they had before this hover.
            If MAUT = "1" Then
                CmdPiA0.Enabled = True '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
                CmdPiA1.Enabled = True '官式發票資料修改 (同時匯入客戶檔, 總檔)
                CmdPiA2.Enabled = False '製作新的官式發票 (同時匯入客戶檔)
                CmdPiA3.Enabled = False '官式發票修改 (同時匯入客戶檔) 
                CmdPiA4.Enabled = True '製作新的官式發票資料 (舊)
                CmdPiA5.Enabled = False '客戶EXCEL表轉成 P/I
                CmdPiA6.Enabled = False
                CmdPiA7.Enabled = True '官票記錄查詢修改刪項
                CmdPiA8.Enabled = False '官式發票重算單價
                CmdPiA9.Enabled = False '官式發票資料複製
                CMdPiA10.Enabled = False '官式發票轉報價單
                CmdPiA11.Enabled = False '官式發票毛利分析 
                CmdPiA12.Enabled = True '印工廠詢價單
            Else
                If MAUT = "2" Then
                    CmdPiA0.Enabled = True '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
                    CmdPiA1.Enabled = True '官式發票資料修改 (同時匯入客戶檔, 總檔)
                    CmdPiA2.Enabled = True '製作新的官式發票 (同時匯入客戶檔)
                    CmdPiA3.Enabled = True '官式發票修改 (同時匯入客戶檔) 
                    CmdPiA4.Enabled = True '製作新的官式發票資料 (舊)
                    CmdPiA5.Enabled = False '客戶EXCEL表轉成 P/I
                    CmdPiA6.Enabled = False
                    CmdPiA7.Enabled = True '官票記錄查詢修改刪項
                    CmdPiA8.Enabled = False '官式發票重算單價
                    CmdPiA9.Enabled = False '官式發票資料複製
                    CMdPiA10.Enabled = True '官式發票轉報價單
                    CmdPiA11.Enabled = True '官式發票毛利分析
                    CmdPiA12.Enabled = True
                    CmdPiA13.Enabled = False ' P/I 未整合到各資料庫的整合作業
                    CmdPiA14.Enabled = False
                Else
                    If MAUT = "3" Then
                        CmdPiA0.Enabled = True '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
                        CmdPiA1.Enabled = True '官式發票資料修改 (同時匯入客戶檔, 總檔)
                        CmdPiA2.Enabled = True '製作新的官式發票 (同時匯入客戶檔)
                        CmdPiA3.Enabled = True '官式發票修改 (同時匯入客戶檔) 
                        CmdPiA4.Enabled = True '製作新的官式發票資料 (舊)
                        CmdPiA5.Enabled = False '客戶EXCEL表轉成 P/I
                        CmdPiA6.Enabled = False
                        CmdPiA7.Enabled = True '官票記錄查詢修改刪項
                        CmdPiA8.Enabled = True '官式發票重算單價
                        CmdPiA9.Enabled = True '官式發票資料複製
                        CMdPiA10.Enabled = True '官式發票轉報價單
                        CmdPiA11.Enabled = True '官式發票毛利分析
                        CmdPiA12.Enabled = True
                        CmdPiA13.Enabled = True ' P/I 未整合到各資料庫的整合作業
                        CmdPiA14.Enabled = True
                    Else
                        CmdPiA0.Enabled = True '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
                        CmdPiA1.Enabled = True '官式發票資料修改 (同時匯入客戶檔, 總檔)
                        CmdPiA2.Enabled = True '製作新的官式發票 (同時匯入客戶檔)
                        CmdPiA3.Enabled = True '官式發票修改 (同時匯入客戶檔) 
                        CmdPiA4.Enabled = True '製作新的官式發票資料 (舊)
                        CmdPiA5.Enabled = True '客戶EXCEL表轉成 P/I
                        CmdPiA6.Enabled = True
                        CmdPiA7.Enabled = True '官票記錄查詢修改刪項
                        CmdPiA8.Enabled = True '官式發票重算單價
                        CmdPiA9.Enabled = True '官式發票資料複製
                        CMdPiA10.Enabled = True '官式發票轉報價單
                        CmdPiA11.Enabled = True '官式發票毛利分析
                        CmdPiA12.Enabled = True
                        CmdPiA13.Enabled = True ' P/I 未整合到各資料庫的整合作業 
                        CmdPiA14.Enabled = True
                    End If
                End If
            End If
        End If
        ' The tutorial step runs only when GoVer is "BIG", the tutorial is active and TutorTrn is
        ' 3 or 4. Step 3 targets CmdPiA0 and step 4 targets CmdPiA1, at a point 100 px right and
        ' 10 px down from the button's top-left corner.
        If GoVer = "BIG" Then
            If TutorStatus <> "N" Then
                If TutorTrn = 3 Or TutorTrn = 4 Then
                    If TutorTrn = 3 Then
                        pt02 = New Point(CmdPiA0.Left + 100, CmdPiA0.Top + 10)
                    End If
                    If TutorTrn = 4 Then
                        pt02 = New Point(CmdPiA1.Left + 100, CmdPiA1.Top + 10)
                    End If
                    ' The client point is converted to screen coordinates, then scaled to a 0 to
                    ' 65535 range over the bounds of the screen that contains it. For example, X
                    ' 960 on a 1920-wide screen gives 960*65535/1920 = 32767.5; this scaled pair
                    ' is passed to mouse_event.
                    pts2 = PointToScreen(pt02)
                    Screen2 = Windows.Forms.Screen.GetBounds(pts2)
                    x2 = pts2.X * 65535 / Screen2.Width
                    y2 = pts2.Y * 65535 / Screen2.Height
                    mouse_event(32769, x2, y2, 0, 0)
                    ' Hides CmdTutor0 to CmdTutor5, then stores TextFlash "0" and FlashObj
                    ' "TUTORBUTTON" as shared state before Timer1 starts with a 300 ms interval.
                    For i = 0 To 5
                        Controls("CmdTutor" & i).Visible = False
                    Next
                    TextFlash.Text = "0"
                    FlashObj = "TUTORBUTTON"
                    Timer1.Enabled = True
                    Timer1.Interval = 300
                    Timer1.Start()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts PwdOk "Y" or "X", and the tutorial reset to TutorTrn 101 with ControlHide3 happens
    ''' before the Menu1(0) check. There is no MAUT test, so every level can open ExpPiQtStm with
    ''' Para "ODAD".
    ''' </summary>
    Private Sub CmdPiA0_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA0.Click

        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If
            If Trim(Menu1(0)) = "Y" Then '製作新的官式發票資料 (同時匯入客戶檔, 總檔)
                Para = "ODAD"
                Cmd0Trn = "1"
                ExpPiQtStm.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same as CmdPiA0, but it checks Menu1(1) and passes Para "ODAM".
    ''' </summary>
    Private Sub CmdPiA1_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA1.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If

            If Trim(Menu1(1)) = "Y" Then
                Para = "ODAM"
                Cmd0Trn = "1"
                ExpPiQtStm.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' After the tutorial reset, MAUT "0" and "1" are refused; passing levels get Para "ODAD" and
    ''' Cmd0Trn "1".
    ''' </summary>
    Private Sub CmdPiA2_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA2.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If
            If Trim(Menu1(2)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "ODAD"
                    Cmd0Trn = "1"
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors CmdPiA2, using Menu1(3) and Para "ODAM".
    ''' </summary>
    Private Sub CmdPiA3_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA3.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101
                ControlHide3()
            End If

            If Trim(Menu1(3)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then

                    Para = "ODAM"
                    Cmd0Trn = "1"
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdPiA4_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA4.Click
        MsgBox("此程式已併入修改程式中 !! 由修改程式進入即可 !!!")
    End Sub

    ''' <summary>
    ''' The gate is Menu1(5) plus MAUT "4" only, with no PwdOk test. PIQT "CSXLSINPI" selects the
    ''' route before ExpExcelToAdo is shown, while the hover handler enables this button for any
    ''' MAUT outside "0" to "3".
    ''' </summary>
    Private Sub CmdPiA5_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA5.Click
        If Trim(Menu1(5)) = "Y" Then
            If MAUT = "4" Then
                PIQT = "CSXLSINPI"
                ExpExcelToAdo.Show()
            Else
                MsgBox("此功能複雜, 必須教導, 專案版才有")
            End If
        Else
            MsgBox("你沒有權力使用此功能")
        End If
    End Sub

    Private Sub CmdPiA6_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA6.Click

    End Sub

    ''' <summary>
    ''' Requires PwdOk "Y" and Menu1(7). As in CmdQtA7 there is no MAUT check, and Para "PIR" is
    ''' passed to ExpPiQtStm.
    ''' </summary>
    Private Sub CmdPiA7_Click(sender As System.Object, e As System.EventArgs) Handles CmdPiA7.Click
        If PwdOk = "Y" Then
            If Trim(Menu1(7)) = "Y" Then
                Para = "PIR"
                Cmd0Trn = "1"
                ExpPiQtStm.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub


End Class
