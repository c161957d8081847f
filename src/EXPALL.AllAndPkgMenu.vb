' Handles the "All" buttons A3 to A6 and the packing-list (Pkg) submenu: hovering over CmdPkg lays
' out and captions twelve CmdPkgA buttons, and each CmdPkgA click opens another form. Most click
' handlers run the same checks in order: PwdOk must be "Y", the matching slot of Menu6 or Menu7
' must be "Y" after trimming, and MAUT must be in the allowed set; otherwise a message box says
' which check failed. Before opening a form, handlers set shared fields such as Para, Cmd0Trn,
' PIQT, PRTFORM or AUTo, so a form reached from several buttons can be opened with different
' values. CaseType selects button captions and, for some buttons, which form opens.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires MAUT "3" or "4" and sets Para to "BIGCLASS" before ExpCsFaListNew is shown. When
    ''' PwdOk is not "Y", the click does nothing and shows no message.
    ''' </summary>
    Private Sub CmdAllA3_Click(sender As System.Object, e As System.EventArgs) Handles CmdAllA3.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(3)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "BIGCLASS" : ExpCsFaListNew.Show()
                Else : MsgBox("企業版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' A4 and A5 both open ExpOdQtStatuChk and differ only in Para ("QTSTATU" here, "ODSTATU" in
    ''' A5). Both refuse MAUT "0" and "1", so any other value passes, including values outside 0 to
    ''' 4.
    ''' </summary>
    Private Sub CmdAllA4_Click(sender As System.Object, e As System.EventArgs) Handles CmdAllA4.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(4)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "QTSTATU" : ExpOdQtStatuChk.Show()
                Else : MsgBox("專業版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdAllA5_Click(sender As System.Object, e As System.EventArgs) Handles CmdAllA5.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(5)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "ODSTATU" : ExpOdQtStatuChk.Show()
                Else : MsgBox("專業版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same checks as A3, reading Menu6(6), and opens ExpMdbChk with Para "ALLCSCNFA".
    ''' </summary>
    Private Sub CmdAllA6_Click(sender As System.Object, e As System.EventArgs) Handles CmdAllA6.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(6)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "ALLCSCNFA" : ExpMdbChk.Show()
                Else : MsgBox("企業版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdAllA7_Click(sender As System.Object, e As System.EventArgs) Handles CmdAllA7.Click
    End Sub

    ''' <summary>
    ''' Rebuilds the packing submenu on each pointer move over CmdPkg, so the captions and enabled
    ''' states match the current CaseType and MAUT on every hover. Mnu records 7 as the open menu.
    ''' </summary>
    Private Sub CmdPkg_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdPkg.MouseMove
        Label19.Visible = False
        Mnu = 7
        ControlHide2()
        ' The buttons are looked up by name, so CmdPkgA0 to CmdPkgA11 must all exist with exactly
        ' these names. Otherwise the lookup returns Nothing and setting the property throws.
        For I = 0 To 11
            Me.Controls("CmdPkgA" & I).Visible = True
            Me.Controls("CmdPkgA" & I).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Stacks the buttons below CmdPkg in steps of ScrRate * 300. With ScrRate 0.1, button
            ' 2 sits 60 px below CmdPkg's bottom edge. Each button's height is 0.75 of CmdPkg's,
            ' so the spacing depends on ScrRate, not on button height.
            Me.Controls("CmdPkgA" & I).Top = CmdPkg.Top + CmdPkg.Height + (ScrRate * I * 400.0 * 0.75)
            Me.Controls("CmdPkgA" & I).Left = CmdPkg.Left
            Me.Controls("CmdPkgA" & I).Height = CmdPkg.Height * 0.75
            Me.Controls("CmdPkgA" & I).Width = ScrRate2 * 3500.0
        Next
        CmdPkgA0.Text = "*(A)裝箱單資料添加[全功能(影片 #2)]"
        CmdPkgA1.Text = "*(A)裝箱單修刪插印轉[全功能(影片 #2)]"
        CmdPkgA2.Text = "*(B)由P/I選項作裝箱單[系統排箱號(影片#7)]"
        ' For the ST family (STA, STB, STM, ST), A3 to A6 get ST-specific captions. Other case
        ' types give A4 to A6 empty text, but the loop above has already made them visible.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            CmdPkgA3.Text = "修改CBC,押匯資料[簡易]"
        Else : CmdPkgA3.Text = "*(C)由P/I選項作裝箱單[自己輸箱號]"
        End If
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            CmdPkgA4.Text = "PI + PKG 一起複製"
        Else : CmdPkgA4.Text = ""
        End If
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            CmdPkgA5.Text = "裝箱單雙品名轉EXCEL"
            CmdPkgA6.Text = "製作假裝箱單[要假 P/I] "
        Else
            CmdPkgA5.Text = ""
            CmdPkgA6.Text = ""
        End If
        If CaseType = "RT" Then
            CmdPkgA7.Text = "(F)裝箱單作業[多編號,入出庫]"
        Else : CmdPkgA7.Text = "(D)裝箱單資料作業[輸PI序號(影片#8)]"
        End If
        CmdPkgA8.Text = "(E)裝箱單作業[多編號搜尋方式]"
        CmdPkgA9.Text = "* 出貨通知"
        CmdPkgA10.Text = "*修改報關押匯單價品名"
        If CaseType = "HKS" Then
            CmdPkgA11.Text = "*裝箱單轉 EXCEL [特]"
        Else : CmdPkgA11.Text = ""
        End If
        ' Enabled states by MAUT: "0" disables all twelve; "1" enables A7 and A10; "2" adds A0 to
        ' A2; "3" adds A3 and A9; "4" enables all. Any other MAUT value leaves the previous states
        ' as they were. The click handlers check MAUT again on their own.
        If MAUT = "0" Then
            CmdPkgA0.Enabled = False
            CmdPkgA1.Enabled = False
            CmdPkgA2.Enabled = False
            CmdPkgA3.Enabled = False
            CmdPkgA4.Enabled = False
            CmdPkgA5.Enabled = False
            CmdPkgA6.Enabled = False
            CmdPkgA7.Enabled = False
            CmdPkgA8.Enabled = False
            CmdPkgA9.Enabled = False
            CmdPkgA10.Enabled = False
            CmdPkgA11.Enabled = False
        ElseIf MAUT = "1" Then
            CmdPkgA0.Enabled = False
            CmdPkgA1.Enabled = False
            CmdPkgA2.Enabled = False
            CmdPkgA3.Enabled = False
            CmdPkgA4.Enabled = False
            CmdPkgA5.Enabled = False
            CmdPkgA6.Enabled = False
            CmdPkgA7.Enabled = True
            CmdPkgA8.Enabled = False
            CmdPkgA9.Enabled = False
            CmdPkgA10.Enabled = True
            CmdPkgA11.Enabled = False
        ElseIf MAUT = "2" Then
            CmdPkgA0.Enabled = True
            CmdPkgA1.Enabled = True
            CmdPkgA2.Enabled = True
            CmdPkgA3.Enabled = False
            CmdPkgA4.Enabled = False
            CmdPkgA5.Enabled = False
            CmdPkgA6.Enabled = False
            CmdPkgA7.Enabled = True
            CmdPkgA8.Enabled = False
            CmdPkgA9.Enabled = False
            CmdPkgA10.Enabled = True
            CmdPkgA11.Enabled = False
        ElseIf MAUT = "3" Then
            CmdPkgA0.Enabled = True
            CmdPkgA1.Enabled = True
            CmdPkgA2.Enabled = True
            CmdPkgA3.Enabled = True
            CmdPkgA4.Enabled = False
            CmdPkgA5.Enabled = False
            CmdPkgA6.Enabled = False
            CmdPkgA7.Enabled = True
            CmdPkgA8.Enabled = False
            CmdPkgA9.Enabled = True
            CmdPkgA10.Enabled = True
            CmdPkgA11.Enabled = False
        ElseIf MAUT = "4" Then
            CmdPkgA0.Enabled = True
            CmdPkgA1.Enabled = True
            CmdPkgA2.Enabled = True
            CmdPkgA3.Enabled = True
            CmdPkgA4.Enabled = True
            CmdPkgA5.Enabled = True
            CmdPkgA6.Enabled = True
            CmdPkgA7.Enabled = True
            CmdPkgA8.Enabled = True
            CmdPkgA9.Enabled = True
            CmdPkgA10.Enabled = True
            CmdPkgA11.Enabled = True
        End If
        ' Tutorial step 5 moves the pointer onto CmdPkgA0. The client point is converted to screen
        ' coordinates and then scaled against the screen bounds to the 0 to 65535 range, so X 960
        ' on a 1920-wide screen gives 32767.5 before being passed to mouse_event.
        If TutorStatus <> "N" Then
            If TutorTrn = 5 Then
                If TutorTrn = 5 Then
                    pt02 = New Point(CmdPkgA0.Left + 100, CmdPkgA0.Top + 10)
                End If
                pts2 = Me.PointToScreen(pt02)
                Screen2 = Windows.Forms.Screen.GetBounds(pts2)
                x2 = pts2.X * 65535 / Screen2.Width
                y2 = pts2.Y * 65535 / Screen2.Height
                Call mouse_event(32769, x2, y2, 0, 0)
                ' Hides CmdTutor0 to CmdTutor5, then sets TextFlash to "0" and FlashObj to
                ' "TUTORBUTTON" before starting Timer1 with a 300 ms interval.
                For I = 0 To 5
                    Me.Controls("CmdTutor" & I).Visible = False
                Next
                TextFlash.Text = "0" : FlashObj = "TUTORBUTTON"
                Timer1.Enabled = True : Timer1.Interval = 300 : Timer1.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other Pkg handlers, this one also accepts PwdOk "X". In tutorial mode, TutorTrn
    ''' becomes 101 and ControlHide3 runs before the Menu7 check, so both happen even if access is
    ''' then refused.
    ''' </summary>
    Private Sub CmdPkgA0_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA0.Click
        If PwdOk = "Y" Or PwdOk = "X" Then
            If TutorStatus <> "N" Then
                TutorTrn = 101 : ControlHide3()
            End If
            If Trim(Menu7(0)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "PKAD"
                    Cmd0Trn = "1" : ExpPkStm1.Show()
                Else : MsgBox("專業版以上才有 !!")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same path as A0 but sets Para to "PKAM", and PwdOk must be exactly "Y".
    ''' </summary>
    Private Sub CmdPkgA1_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA1.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(1)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "PKAM" : Cmd0Trn = "1" : ExpPkStm1.Show()
                Else : MsgBox("專業版以上才有 !!")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens PkFromPi after the same MAUT check as A0, without setting Para.
    ''' </summary>
    Private Sub CmdPkgA2_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(2)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    Cmd0Trn = "1"
                    PkFromPi.Show()
                Else : MsgBox("專業版以上才有 !!")

                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The A3 caption set on hover follows the same ST-family test, so the caption and the form
    ''' that opens stay in step.
    ''' </summary>
    Private Sub CmdPkgA3_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA3.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(3)) = "Y" Then
                ' For these case types, the JALRINEX editing screen opens without any edition check.
                ' All other case types need MAUT "3" or "4".
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    Para = "NOCMB" : Cmd0Trn = "1" : ExpStJalrinexInv.Show()
                Else
                    If MAUT = "4" Or MAUT = "3" Then
                        Cmd0Trn = "1" : PkFromPi2.Show()
                    Else : MsgBox("企業版以上才有 !!")
                    End If
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens ExpMix with PIQT "PIPKGCOPY" only for ST-family case types. Other types pass the Menu7
    ''' check and then do nothing.
    ''' </summary>
    Private Sub CmdPkgA4_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA4.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(4)) = "Y" Then
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    PIQT = "PIPKGCOPY" : ExpMix.Show()
                Else
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A5 and A6 are gated only by CaseType; PwdOk and Menu7 are not checked here. This handler
    ''' sets PRTFORM to "2DESCRIP" before showing ExpPkinvPB.
    ''' </summary>
    Private Sub CmdPkgA5_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA5.Click
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            PRTFORM = "2DESCRIP" : Cmd0Trn = "1" : ExpPkinvPB.Show()
        End If
    End Sub

    ''' <summary>
    ''' Reuses A0's form ExpPkStm1 with Para "PKAD" and also sets AUTo to "Y".
    ''' </summary>
    Private Sub CmdPkgA6_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA6.Click
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            AUTo = "Y" : Para = "PKAD" : Cmd0Trn = "1" : ExpPkStm1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Refuses only MAUT "0". For CaseType "RT" it opens PkStmOneScreen2RT, which matches the "(F)"
    ''' caption set on hover.
    ''' </summary>
    Private Sub CmdPkgA7_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA7.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(7)) = "Y" Then
                If MAUT <> "0" Then
                    Cmd0Trn = "1"
                    If CaseType = "RT" Then
                        PkStmOneScreen2RT.Show()
                    Else
                        PkStmOneScreen.Show()
                    End If
                Else : MsgBox("簡易版以上才有 !!")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Passes for any MAUT except "0", even though the hover menu enables A8 only when MAUT is "4".
    ''' </summary>
    Private Sub CmdPkgA8_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA8.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(8)) = "Y" Then
                If MAUT <> "0" Then
                    Cmd0Trn = "1"
                    PkStmOneScreen2.Show()
                Else : MsgBox("簡易版以上才有 !!")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens ExpPkStm2 with Para "ADVISE" for MAUT "3" or "4". A10 opens the same form with Para
    ''' "NOCMB".
    ''' </summary>
    Private Sub CmdPkgA9_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA9.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(9)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "ADVISE" : ExpPkStm2.Show()
                Else : MsgBox("企業版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses only MAUT "0", matching the hover menu, which enables A10 for every MAUT from "1" to
    ''' "4".
    ''' </summary>
    Private Sub CmdPkgA10_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA10.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(10)) = "Y" Then
                If MAUT <> "0" Then
                    Para = "NOCMB" : ExpPkStm2.Show()
                Else : MsgBox("簡易版以上才有 !")
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a form only for CaseType "HKS": ExpPkStm1 with Para "PKAM" and Cmd0Trn "1", the same
    ''' values A1 uses. Other case types pass the Menu7 check and then do nothing.
    ''' </summary>
    Private Sub CmdPkgA11_Click(sender As System.Object, e As System.EventArgs) Handles CmdPkgA11.Click
        If PwdOk = "Y" Then
            If Trim(Menu7(11)) = "Y" Then
                If CaseType = "HKS" Then
                    Para = "PKAM" : Cmd0Trn = "1" : ExpPkStm1.Show()
                Else
                End If
            Else : MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

End Class
