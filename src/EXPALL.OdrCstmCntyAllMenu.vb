' Menu handlers for the EXPALL form's order, customer, country and all-data groups. Hovering a
' group button lays out and labels its sub-buttons below it. Clicking a sub-button checks access
' before opening a target form. Click handlers that act run their checks in a fixed order: PwdOk
' must be "Y" (CmdCstmA0 also accepts "X"), then an entry in Menu3, Menu4 or Menu6 must trim to
' "Y", and some buttons also need a MAUT tier or a CaseType. Only then is the shared Para value,
' or an ExpTableStru field, assigned, and after that the form's Show is called.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If PwdOk is not "Y", the click is ignored with no message; a refused Menu3 flag shows a
    ''' message instead. Trim lets a padded flag such as "Y " still match.
    ''' </summary>
    Private Sub CmdOdrA0_Click(sender As Object, e As EventArgs) Handles CmdOdrA0.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(0)) = "Y" Then
                ' ExpOdrPrt is also opened by CmdOdrA3 and CmdOdrA4, and each of them gives Para a
                ' different value (ODPRNT, FALST, ODCHOP).
                Para = "ODPRNT"
                ExpOdrPrt.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA1_Click(sender As Object, e As EventArgs) Handles CmdOdrA1.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(1)) = "Y" Then
                ' Passes for any MAUT other than "0" and "1". For example, "2" opens a form, while
                ' "1" gets the tier message. CaseType ELLEVAN changes the target form but keeps
                ' Para ODPRNT.
                If MAUT <> "1" And MAUT <> "0" Then
                    Para = "ODPRNT"
                    If CaseType = "ELLEVAN" Then
                        ElleVanOdrp.Show()
                    Else
                        ExpOdrP.Show()
                    End If
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA2_Click(sender As Object, e As EventArgs) Handles CmdOdrA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(2)) = "Y" Then
                If MAUT <> "1" And MAUT <> "0" Then
                    ' Opens the same ExpOdrP as CmdOdrA1 but with Para ODRPICTURE, and it has no
                    ' ELLEVAN branch, so ELLEVAN cases also get ExpOdrP here.
                    Para = "ODRPICTURE"
                    ExpOdrP.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA3_Click(sender As Object, e As EventArgs) Handles CmdOdrA3.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(3)) = "Y" Then
                Para = "FALST"
                ExpOdrPrt.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA4_Click(sender As Object, e As EventArgs) Handles CmdOdrA4.Click
        ' Only CaseType "RT" lets this button open anything.
        If PwdOk = "Y" Then
            If Trim(Menu3(4)) = "Y" Then
                ' Outside RT the click ends silently, while a refused Menu3 flag still gets a
                ' message.
                If CaseType = "RT" Then
                    Para = "ODCHOP"
                    ExpTableStru.PRTFORM = "ODCHOP"
                    ExpOdrPrt.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA5_Click(sender As Object, e As EventArgs) Handles CmdOdrA5.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(5)) = "Y" Then
                ' Only MAUT "0" is refused, which is a looser test than the one in CmdOdrA1.
                If MAUT <> "0" Then
                    Para = "ODCHK"
                    ExpBackOdr.Show()
                Else
                    MsgBox("簡易版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA6_Click(sender As Object, e As EventArgs) Handles CmdOdrA6.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(6)) = "Y" Then
                Para = "CHRMK"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA7_Click(sender As Object, e As EventArgs) Handles CmdOdrA7.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(7)) = "Y" Then
                ' Excludes only "0", "1" and "2", so any other MAUT passes, including a value
                ' outside "0" to "4". CmdOdrA8 instead requires exactly "3" or "4", though both
                ' show the same message.
                If MAUT <> "1" And MAUT <> "0" And MAUT <> "2" Then
                    Para = "ENRMK"
                    ExpCsFaListNew.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdOdrA8_Click(sender As Object, e As EventArgs) Handles CmdOdrA8.Click
        If PwdOk = "Y" Then
            If Trim(Menu3(8)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "VSODR"
                    ExpBackOdr.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every mouse move over CmdCstmStm, so the ten sub-buttons are laid out again, given a
    ''' new font and relabelled each time. Unlike the country menu, none of this depends on PwdOk.
    ''' </summary>
    Private Sub CmdCstmStm_MouseMove(sender As Object, e As MouseEventArgs) Handles CmdCstmStm.MouseMove
        Label19.Visible = False
        Mnu = 4 : ControlHide2()
        Dim I As Integer
        For I = 0 To 9
            Me.Controls("CmdCstmA" & I.ToString).Visible = True
            ' The font size scales with FontRate; for example, FontRate 1.2 gives 10.8 points.
            Me.Controls("CmdCstmA" & I.ToString).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Buttons stack below the group button at a pitch of ScrRate*300. With ScrRate 0.06,
            ' CmdCstmA2 sits 36 below the group button's bottom edge. The Double produced by / is
            ' rounded to Integer when assigned.
            Me.Controls("CmdCstmA" & I.ToString).Top = CmdCstmStm.Top + CmdCstmStm.Height + ScrRate * I * 400 * 3 / 4
            Me.Controls("CmdCstmA" & I.ToString).Left = CmdCstmStm.Left
            Me.Controls("CmdCstmA" & I.ToString).Height = CmdCstmStm.Height * 3 / 4
            Me.Controls("CmdCstmA" & I.ToString).Width = ScrRate2 * 3000
        Next I
        CmdCstmA0.Text = "*客戶名錄資料添加[影片#1]" : CmdCstmA1.Text = "*客戶名錄資料修改[影片#1]" : CmdCstmA2.Text = "*客戶名錄資料刪項" : CmdCstmA3.Text = "*客戶名錄資料印表"
        CmdCstmA4.Text = "客戶報價資料查詢" : CmdCstmA5.Text = "客戶報價資料修改" : CmdCstmA6.Text = "客戶報價資料刪項" : CmdCstmA7.Text = "客戶報價資料印表" : CmdCstmA8.Text = "客戶報價成交記錄"
        ' CmdCstmA9 gets a label only when MAUT is "4", and CaseType VELNETRO chooses which
        ' wording it gets. For other tiers the button stays visible but has empty text.
        If MAUT = "4" Then
            If CaseType <> "VELNETRO" Then
                CmdCstmA9.Text = "客戶資料轉 EXCEL"
            Else
                CmdCstmA9.Text = "客戶EXCEL 轉 BARCODE"
            End If
        Else
            CmdCstmA9.Text = ""
        End If
        If MAUT = "0" Then
        Else
            If MAUT = "1" Then
            Else
                If MAUT = "2" Then
                Else
                    If MAUT = "3" Then
                    Else
                        If MAUT = "4" Then
                        End If
                    End If
                End If
            End If
        End If
        ' Tutorial step: only when GoVer is BIG, the tutor status is not "N" and TutorTrn is 1 is
        ' the pointer moved onto CmdCstmA0 and the flashing timer started.
        If GoVer = "BIG" Then
            If ExpBrarorexA.TutorStatus <> "N" Then
                If TutorTrn = 1 Then
                    ExpBrarorexA.pt02 = New Point(CmdCstmA0.Left + 100, CmdCstmA0.Top + 10)
                    ExpBrarorexA.pts2 = Me.PointToScreen(ExpBrarorexA.pt02)
                    ExpBrarorexA.Screen2 = Screen.GetBounds(ExpBrarorexA.pts2)
                    ' The screen point is scaled to the range 0..65535 across the screen's width
                    ' and height. For example, X 960 on a 1920-wide screen gives 960*65535/1920 =
                    ' 32767.5, which CInt rounds to the even value 32768.
                    ExpBrarorexA.x2 = CInt((CInt(ExpBrarorexA.pts2.X) * 65535) / CInt(ExpBrarorexA.Screen2.Width))
                    ExpBrarorexA.y2 = CInt((CInt(ExpBrarorexA.pts2.Y) * 65535) / CInt(ExpBrarorexA.Screen2.Height))
                    ExpBrarorexA.mouse_event(&H8001, ExpBrarorexA.x2, ExpBrarorexA.y2, 0, 0)
                    For I = 0 To 5
                        Me.Controls("CmdTutor" & I.ToString).Visible = False
                    Next
                    ' The tutor buttons are already hidden; TextFlash and FlashObj are reset next,
                    ' and only then is Timer1 started at a 300 ms interval.
                    TextFlash.Text = "0"
                    ExpBrarorexA.FlashObj = "TUTORBUTTON"
                    Timer1.Enabled = True
                    Timer1.Interval = 300
                    Timer1.Start()
                End If
            End If
        End If
    End Sub

    Private Sub CmdCstmA0_Click(sender As Object, e As EventArgs) Handles CmdCstmA0.Click
        ' Unlike the other handlers, this one also accepts PwdOk "X". The tutorial handling runs
        ' before the Menu4 check, so it happens even if the user is then refused.
        If PwdOk = "Y" Or PwdOk = "X" Then
            If ExpBrarorexA.TutorStatus <> "N" Then
                If ExpBrarorexA.TutorStatus <> "N" Then
                    ' With TutorTrn set to 101, the branch in CmdCstmStm_MouseMove that needs
                    ' TutorTrn = 1 stops moving the pointer.
                    TutorTrn = 101
                    ControlHide3()
                End If
                ControlHide3()
            End If
            If Trim(Menu4(0)) = "Y" Then
                Para = "CSLIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' CmdCstmA0 through CmdCstmA3 all open ExpCsFaListNew with Para CSLIST; only the Menu4 entry
    ''' they check differs.
    ''' </summary>
    Private Sub CmdCstmA1_Click(sender As Object, e As EventArgs) Handles CmdCstmA1.Click
        If PwdOk = "Y" Then
            If Trim(Menu4(1)) = "Y" Then
                Para = "CSLIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdCstmA2_Click(sender As Object, e As EventArgs) Handles CmdCstmA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu4(2)) = "Y" Then
                Para = "CSLIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdCstmA3_Click(sender As Object, e As EventArgs) Handles CmdCstmA3.Click
        If PwdOk = "Y" Then
            If Trim(Menu4(3)) = "Y" Then
                Para = "CSLIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdCstmA4_Click(sender As Object, e As EventArgs) Handles CmdCstmA4.Click

    End Sub

    Private Sub CmdCstmA5_Click(sender As Object, e As EventArgs) Handles CmdCstmA5.Click
        If PwdOk = "Y" Then
            If Trim(Menu4(5)) = "Y" Then
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdCstmA6_Click(sender As Object, e As EventArgs) Handles CmdCstmA6.Click

    End Sub

    Private Sub CmdCstmA7_Click(sender As Object, e As EventArgs) Handles CmdCstmA7.Click

    End Sub

    Private Sub CmdCstmA8_Click(sender As Object, e As EventArgs) Handles CmdCstmA8.Click

    End Sub

    Private Sub CmdCstmA9_Click(sender As Object, e As EventArgs) Handles CmdCstmA9.Click
        If PwdOk = "Y" Then
            If Trim(Menu4(5)) = "Y" Then
                If CaseType = "VELNETRO" Then
                    ' PIQT is assigned before ExpExcelToAdo opens. Outside CaseType "VELNETRO" the
                    ' click does nothing.
                    ExpTableStru.PIQT = "CSXLSTOCSTMBARCODE"
                    ExpExcelToAdo.Show()
                Else
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The whole layout is skipped unless PwdOk is "Y"; in that case hovering does nothing, not
    ''' even the ControlHide2 call.
    ''' </summary>
    Private Sub CmdCntyStm_MouseMove(sender As Object, e As MouseEventArgs) Handles CmdCntyStm.MouseMove
        If PwdOk = "Y" Then
            Mnu = 5 : ControlHide2()
            Dim I As Integer
            For I = 0 To 4
                Me.Controls("CmdCntyA" & I.ToString).Visible = True
                Me.Controls("CmdCntyA" & I.ToString).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
                Me.Controls("CmdCntyA" & I.ToString).Top = CmdCntyStm.Top + CmdCntyStm.Height + ScrRate * I * 400 * 3 / 4
                Me.Controls("CmdCntyA" & I.ToString).Left = CmdCntyStm.Left
                Me.Controls("CmdCntyA" & I.ToString).Height = CmdCntyStm.Height * 3 / 4
                Me.Controls("CmdCntyA" & I.ToString).Width = ScrRate2 * 2500
            Next I
            ' The labels are set after the loop, on each hover, just as in the customer menu.
            CmdCntyA0.Text = "國家報價資料查詢" : CmdCntyA1.Text = "國家報價資料修改" : CmdCntyA2.Text = "國家報價資料刪項" : CmdCntyA3.Text = "國家報價資料印表" : CmdCntyA4.Text = "國家報價成交記錄"
        End If
    End Sub

    Private Sub CmdCntyA0_Click(sender As Object, e As EventArgs) Handles CmdCntyA0.Click

    End Sub

    Private Sub CmdCntyA1_Click(sender As Object, e As EventArgs) Handles CmdCntyA1.Click

    End Sub

    Private Sub CmdCntyA2_Click(sender As Object, e As EventArgs) Handles CmdCntyA2.Click

    End Sub

    Private Sub CmdCntyA3_Click(sender As Object, e As EventArgs) Handles CmdCntyA3.Click

    End Sub

    Private Sub CmdCntyA4_Click(sender As Object, e As EventArgs) Handles CmdCntyA4.Click

    End Sub

    ''' <summary>
    ''' Lays out eight sub-buttons below CmdAllData, then sets which ones are enabled according to
    ''' the MAUT tier.
    ''' </summary>
    Private Sub CmdAllData_MouseMove(sender As Object, e As MouseEventArgs) Handles CmdAllData.MouseMove
        Mnu = 6 : ControlHide2()
        Dim I As Integer
        For I = 0 To 7
            Me.Controls("CmdAllA" & I.ToString).Visible = True
            Me.Controls("CmdAllA" & I.ToString).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            Me.Controls("CmdAllA" & I.ToString).Top = CmdAllData.Top + CmdAllData.Height + ScrRate * I * 400 * 3 / 4
            Me.Controls("CmdAllA" & I.ToString).Height = CmdAllData.Height * 3 / 4
            Me.Controls("CmdAllA" & I.ToString).Left = CmdAllData.Left
            Me.Controls("CmdAllA" & I.ToString).Width = ScrRate2 * 2500
        Next I
        CmdAllA0.ForeColor = Color.Blue
        ' This runs after the loop, so CmdAllA0 ends up 600*ScrRate2 further left and
        ' 5500*ScrRate2 wide, replacing the loop's values to fit its longer informational text.
        CmdAllA0.Left = CmdAllData.Left - ScrRate2 * 600 : CmdAllA0.Width = ScrRate2 * 5500
        CmdAllA0.Text = "總資料庫就是[產品檔],要建產品檔請從[工廠產品資料添加]去做" : CmdAllA1.Text = "*總資料資料修改" : CmdAllA2.Text = "*總資料庫資料刪項"
        CmdAllA3.Text = "產品大分類添加修改" : CmdAllA4.Text = "*產品報價記錄總覽" : CmdAllA5.Text = "*產品成交記錄總覽" : CmdAllA6.Text = "*客戶國家工廠高低價查詢" : CmdAllA7.Text = ""
        ' Each higher tier enables more buttons than the one below: "2" adds A4 and A5, "3" adds
        ' A6 and A7, and only "4" enables A3. A MAUT outside "0" to "4" leaves every Enabled state
        ' as it was.
        If MAUT = "0" Then
            CmdAllA0.Enabled = True : CmdAllA1.Enabled = True : CmdAllA2.Enabled = True : CmdAllA3.Enabled = False
            CmdAllA4.Enabled = False : CmdAllA5.Enabled = False : CmdAllA6.Enabled = False : CmdAllA7.Enabled = False
        Else
            If MAUT = "1" Then
                CmdAllA0.Enabled = True : CmdAllA1.Enabled = True : CmdAllA2.Enabled = True : CmdAllA3.Enabled = False
                CmdAllA4.Enabled = False : CmdAllA5.Enabled = False : CmdAllA6.Enabled = False : CmdAllA7.Enabled = False
            Else
                If MAUT = "2" Then
                    CmdAllA0.Enabled = True : CmdAllA1.Enabled = True : CmdAllA2.Enabled = True : CmdAllA3.Enabled = False
                    CmdAllA4.Enabled = True : CmdAllA5.Enabled = True : CmdAllA6.Enabled = False : CmdAllA7.Enabled = False
                Else
                    If MAUT = "3" Then
                        CmdAllA0.Enabled = True : CmdAllA1.Enabled = True : CmdAllA2.Enabled = True : CmdAllA3.Enabled = False
                        CmdAllA4.Enabled = True : CmdAllA5.Enabled = True : CmdAllA6.Enabled = True : CmdAllA7.Enabled = True
                    Else
                        If MAUT = "4" Then
                            CmdAllA0.Enabled = True : CmdAllA1.Enabled = True : CmdAllA2.Enabled = True : CmdAllA3.Enabled = True
                            CmdAllA4.Enabled = True : CmdAllA5.Enabled = True : CmdAllA6.Enabled = True : CmdAllA7.Enabled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CmdAllA0_Click(sender As Object, e As EventArgs) Handles CmdAllA0.Click

    End Sub

    ''' <summary>
    ''' CmdAllA0 has no click action, and the No cursor it shows on hover signals this.
    ''' </summary>
    Private Sub CmdAllA0_MouseEnter(sender As Object, e As EventArgs) Handles CmdAllA0.MouseEnter
        CmdAllA0.Cursor = Cursors.No
    End Sub

    Private Sub CmdAllA1_Click(sender As Object, e As EventArgs) Handles CmdAllA1.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(1)) = "Y" Then
                ' With GoVer LOCAL the edit is refused, and the message asks the user to make it
                ' from an Azure virtual machine because updating the cloud from the local machine
                ' is too slow. CmdAllA2 opens the same form with no such check.
                If GoVer = "LOCAL" Then
                    MsgBox("總資料庫使用頻繁, 請從 Azure 虛擬機器去修改, 從本機進雲端 Update 速度太慢, 會造成系統大問題 !!")
                    Exit Sub
                End If
                Para = "ALL"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdAllA2_Click(sender As Object, e As EventArgs) Handles CmdAllA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu6(2)) = "Y" Then
                Para = "ALL"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

End Class
