' Runs the hover and click events of EXPALL's PI, factory (Fa) and order (Odr) menu buttons.
' Hovering over CmdFaStm or CmdOdrStm sets Mnu and calls ControlHide2. It then lays out the
' numbered sub-buttons under that stem button, sets their captions and enables them by MAUT level.
' Click handlers check PwdOk, then a trimmed "Y" entry in Menu1 or Menu2, and sometimes MAUT or
' CaseType. Only then do they write the shared selectors (Para, Para3, PIQT, Cmd0Trn) and show the
' target form. A denied permission shows a message box, while an unaccepted PwdOk returns
' silently.
Imports ADODB
Imports ADOX
Imports System.Drawing.Printing

Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three nested checks must all pass: PwdOk "Y", Menu1(8) trimmed to "Y", and MAUT "3" or "4".
    ''' Para and Cmd0Trn are written before ExpPiQtStm.Show() is called.
    ''' </summary>
    Private Sub CmdPiA8_Click(sender As Object, e As EventArgs) Handles CmdPiA8.Click
        If (PwdOk = "Y") Then
            ' Trim lets a padded flag such as "Y " still count as granted.
            If (Trim(Menu1(8)) = "Y") Then
                ' Any other MAUT value, including unexpected ones, gets the edition message and no
                ' form.
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "PIPRC"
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
    ''' Gated the same way as CmdPiA8, but sets PIQT to "PICOPY" and opens ExpMix instead.
    ''' </summary>
    Private Sub CmdPiA9_Click(sender As Object, e As EventArgs) Handles CmdPiA9.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu1(9)) = "Y") Then
                If MAUT = "3" Or MAUT = "4" Then
                    PIQT = "PICOPY"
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
    ''' Sets PIQT to "PITOQT" before opening ExpMix, and only when CaseType is "RT". For any other
    ''' case type the permission check passes and nothing happens, with no message.
    ''' </summary>
    Private Sub CmdPiA10_Click(sender As Object, e As EventArgs) Handles CMdPiA10.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu1(9)) = "Y") Then
                If CaseType = "RT" Then
                    PIQT = "PITOQT"
                    ExpMix.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows a message only, with no PwdOk or permission check; CmdPiA12 does the same.
    ''' </summary>
    Private Sub CmdPiA11_Click(sender As Object, e As EventArgs) Handles CmdPiA11.Click
        MsgBox("此功能在修改程式的 [資料印表] 功能中 !! 由修改程式進入 !!")
    End Sub


    Private Sub CmdPiA12_Click(sender As Object, e As EventArgs) Handles CmdPiA12.Click
        MsgBox("此功能在修改程式的 [資料印表] 功能中 !! 由修改程式進入 !!")
    End Sub

    ''' <summary>
    ''' Only writes PIQT as "PI" and opens no form.
    ''' </summary>
    Private Sub CmdPiA13_Click(sender As Object, e As EventArgs) Handles CmdPiA13.Click
        If (PwdOk = "Y") Then
            PIQT = "PI"
        End If
    End Sub

    Private Sub CmdPiA14_Click(sender As Object, e As EventArgs) Handles CmdPiA14.Click

    End Sub

    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer moves over the stem button, so everything below
    ''' reruns on each event. Layout, captions and enable states come out the same each time.
    ''' </summary>
    Private Sub CmdFaStm_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdFaStm.MouseMove
        ' Records which submenu the hover opened: 2 here, 3 for the order menu.
        Mnu = 2

        ' Runs before the layout loop, which then sets Visible = True on CmdFaA0 to CmdFaA9
        ' whatever ControlHide2 did to them.
        ControlHide2()

        Dim i As Integer

        ' Buttons are found by name, so CmdFaA0 to CmdFaA9 must exist on the form. Each row sits
        ' 300 * ScrRate below the previous one. With ScrRate 1, stem Top 100 and Height 40, i = 0
        ' lands at 140, i = 3 at 1040, and each button is 30 high.
        For i = 0 To 9
            Controls.Item("CmdFaA" & Trim(i)).Visible = True
            Controls.Item("CmdFaA" & CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            Controls.Item("CmdFaA" & CStr(i)).Top = CInt(CmdFaStm.Top + CmdFaStm.Height + ScrRate * i * 400 * 0.75)
            Controls.Item("CmdFaA" & CStr(i)).Height = CInt(CmdFaStm.Height * 0.75)
            Controls.Item("CmdFaA" & CStr(i)).Left = CmdFaStm.Left
            ' CmdFaA4 carries the longest caption, so it gets width 3500 instead of 2500 (both
            ' scaled by ScrRate2) and blue text.
            If (i = 4) Then
                CmdFaA4.ForeColor = System.Drawing.Color.Blue
                Controls.Item("CmdFaA" & CStr(i)).Width = CInt(ScrRate2 * 3500)
            Else
                Controls.Item("CmdFaA" & CStr(i)).Width = CInt(ScrRate2 * 2500)
            End If

        Next

        CmdFaA0.Text = "*工廠名錄資料添加[影片#1]"
        CmdFaA1.Text = "*工廠名錄資料修改[影片#1]"
        CmdFaA2.Text = "*工廠多幣別,材積設定[進階]"
        CmdFaA3.Text = "*工廠名錄資料印表"
        CmdFaA4.Text = "*工廠產品檔資料添加同時建產品檔[影片#4]"
        CmdFaA5.Text = "*工廠及產品檔資料修改"
        CmdFaA6.Text = "*工廠產品資料刪項"
        CmdFaA7.Text = "工廠產品資料印表"
        CmdFaA8.Text = "*工廠產品資料查詢"
        ' CmdFaA9 gets a caption only for these three case types. Otherwise its text is blank,
        ' though the loop above still made it visible.
        If CaseType = "VELNETRO" Or CaseType = "RT" Or CaseType = "ST" Then
            CmdFaA9.Text = "*工廠 EXCEL 表轉入"
        ElseIf (CaseType = "ELLEVAN") Then
            CmdFaA9.Text = ""
        Else
            CmdFaA9.Text = ""
        End If


        ' MAUT "0" and "1" enable only CmdFaA0 to CmdFaA3, "2" and "3" enable CmdFaA0 to CmdFaA8,
        ' and "4" enables all ten. Any other value leaves Enabled as it was.
        If (MAUT = "0") Then
            CmdFaA0.Enabled = True
            CmdFaA1.Enabled = True
            CmdFaA2.Enabled = True
            CmdFaA3.Enabled = True
            CmdFaA4.Enabled = False
            CmdFaA5.Enabled = False
            CmdFaA6.Enabled = False
            CmdFaA7.Enabled = False
            CmdFaA8.Enabled = False
            CmdFaA9.Enabled = False
        ElseIf (MAUT = "1") Then
            CmdFaA0.Enabled = True
            CmdFaA1.Enabled = True
            CmdFaA2.Enabled = True
            CmdFaA3.Enabled = True
            CmdFaA4.Enabled = False
            CmdFaA5.Enabled = False
            CmdFaA6.Enabled = False
            CmdFaA7.Enabled = False
            CmdFaA8.Enabled = False
            CmdFaA9.Enabled = False
        ElseIf (MAUT = "2") Then
            CmdFaA0.Enabled = True
            CmdFaA1.Enabled = True
            CmdFaA2.Enabled = True
            CmdFaA3.Enabled = True
            CmdFaA4.Enabled = True
            CmdFaA5.Enabled = True
            CmdFaA6.Enabled = True
            CmdFaA7.Enabled = True
            CmdFaA8.Enabled = True
            CmdFaA9.Enabled = False
        ElseIf (MAUT = "3") Then
            CmdFaA0.Enabled = True
            CmdFaA1.Enabled = True
            CmdFaA2.Enabled = True
            CmdFaA3.Enabled = True
            CmdFaA4.Enabled = True
            CmdFaA5.Enabled = True
            CmdFaA6.Enabled = True
            CmdFaA7.Enabled = True
            CmdFaA8.Enabled = True
            CmdFaA9.Enabled = False
        ElseIf (MAUT = "4") Then
            CmdFaA0.Enabled = True
            CmdFaA1.Enabled = True
            CmdFaA2.Enabled = True
            CmdFaA3.Enabled = True
            CmdFaA4.Enabled = True
            CmdFaA5.Enabled = True
            CmdFaA6.Enabled = True
            CmdFaA7.Enabled = True
            CmdFaA8.Enabled = True
            CmdFaA9.Enabled = True
        End If


        ' The tutorial pointer move happens only when GoVer is "BIG", TutorStatus is not "N", and
        ' TutorTrn is 0 or 2. TutorTrn 0 targets CmdFaA0 and TutorTrn 2 targets CmdFaA4, each 100
        ' right and 10 down from the button's top-left in form coordinates.
        If GoVer = "BIG" Then
            If (ExpBrarorexA.TutorStatus <> "N") Then
                If TutorTrn = 0 Or TutorTrn = 2 Then
                    If TutorTrn = 0 Then
                        ExpBrarorexA.Pt02 = New Point(CmdFaA0.Left + 100, CmdFaA0.Top + 10)
                    End If
                    If TutorTrn = 2 Then
                        ExpBrarorexA.Pt02 = New Point(CmdFaA4.Left + 100, CmdFaA4.Top + 10)
                    End If
                    ' The target point is turned into screen coordinates, and the bounds of the
                    ' screen containing it supply the scale for the next two lines.
                    ExpBrarorexA.pts2 = Me.PointToScreen(ExpBrarorexA.Pt02)
                    ExpBrarorexA.Screen2 = Screen.GetBounds(ExpBrarorexA.pts2)

                    ' Scales the screen position into 0..65535 of the screen size. For X 960 on a
                    ' 1920-wide screen, 960 * 65535 / 1920 = 32767.5, and CInt rounds half to
                    ' even, giving 32768.
                    ExpBrarorexA.x2 = CInt(ExpBrarorexA.pts2.X * 65535 / ExpBrarorexA.Screen2.Width)
                    ExpBrarorexA.y2 = CInt(ExpBrarorexA.pts2.Y * 65535 / ExpBrarorexA.Screen2.Height)
                    ExpBrarorexA.mouse_event(&H8001, ExpBrarorexA.x2, ExpBrarorexA.y2, 0, 0)
                    ' Hides CmdTutor0 to CmdTutor5, then restarts Timer1 at 500 ms with FlashObj
                    ' "TUTORBUTTON" and TextFlash reset to "0".
                    For i = 0 To 5
                        Controls.Item("CmdTutor" & CStr(i)).Visible = False
                    Next
                    TextFlash.Text = "0"
                    ExpBrarorexA.FlashObj = "TUTORBUTTON"
                    Timer1.Enabled = True
                    Timer1.Interval = 500
                    Timer1.Start()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts PwdOk "X" as well as "Y", unlike CmdFaA1 to CmdFaA3. While the tutorial is active,
    ''' it stops Timer1, sets TutorTrn to 101 and calls ControlHide3 before the Menu2(0) check. The
    ''' tutorial step therefore advances even when permission is then refused.
    ''' </summary>
    Private Sub CmdFaA0_Click(sender As Object, e As EventArgs) Handles CmdFaA0.Click

        If Not (((PwdOk = "Y") Or (PwdOk = "X"))) Then Exit Sub

        If ExpBrarorexA.TutorStatus <> "N" Then
            Timer1.Stop()
            Timer1.Enabled = False
            TutorTrn = 101
            ControlHide3()
        End If
        If (Trim(Menu2(0)) = "Y") Then
            Para = "FALIST"
            ExpCsFaListNew.Show()
        Else
            MsgBox("你沒有權力使用此功能")
        End If
    End Sub

    ''' <summary>
    ''' Exits unless PwdOk is exactly "Y", then opens ExpCsFaListNew with Para "FALIST" if Menu2(1)
    ''' is granted.
    ''' </summary>
    Private Sub CmdFaA1_Click(sender As Object, e As EventArgs) Handles CmdFaA1.Click

        If (PwdOk <> "Y") Then Exit Sub
        If (Trim(Menu2(1)) = "Y") Then
            Para = "FALIST"
            ExpCsFaListNew.Show()
        Else
            MsgBox("你沒有權力使用此功能")
        End If

    End Sub

    Private Sub CmdFaA2_Click(sender As Object, e As EventArgs) Handles CmdFaA2.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(2)) = "Y") Then
                ' Of the handlers here, only this one writes Para3, setting "ADVANCE" alongside
                ' Para "FALIST".
                Para3 = "ADVANCE"
                Para = "FALIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdFaA3_Click(sender As Object, e As EventArgs) Handles CmdFaA3.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(3)) = "Y") Then
                Para = "FALIST"
                ExpCsFaListNew.Show()
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Also accepts PwdOk "X". When the tutorial is active, it sets TutorTrn to 101 and calls
    ''' ControlHide3 before the permission checks.
    ''' </summary>
    Private Sub CmdFaA4_Click(sender As Object, e As EventArgs) Handles CmdFaA4.Click
        If Not (((PwdOk = "Y") Or (PwdOk = "X"))) Then Exit Sub

        If ExpBrarorexA.TutorStatus <> "N" Then
            TutorTrn = 101
            ControlHide3()
        End If

        If (Trim(Menu2(4)) = "Y") Then
            ' Any MAUT other than "0" or "1" passes, so "2", "3", "4" and unexpected values all
            ' open the form.
            If (MAUT <> "1" And MAUT <> "0") Then
                ' The busy cursor set here stays on the button until CmdFaA4_MouseEnter sets it
                ' back to Default when the pointer next enters.
                CmdFaA4.Cursor = Cursors.AppStarting
                Para = "FCTY"
                ExpCsFaListNew.Show()
            Else
                MsgBox("專業版以上才有 !")
            End If
        Else
            MsgBox("你沒有權力使用此功能")
        End If
    End Sub
    Private Sub CmdFaA4_MouseEnter(sender As Object, e As EventArgs) Handles CmdFaA4.MouseEnter
        CmdFaA4.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' CmdFaA5 to CmdFaA8 share this shape: PwdOk "Y", their own Menu2 entry, then MAUT not "0" or
    ''' "1". Each then sets Para to "FCTY" and opens ExpCsFaListNew.
    ''' </summary>
    Private Sub CmdFaA5_Click(sender As Object, e As EventArgs) Handles CmdFaA5.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(5)) = "Y") Then
                If (MAUT <> "1" And MAUT <> "0") Then
                    Para = "FCTY"
                    ExpCsFaListNew.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdFaA6_Click(sender As Object, e As EventArgs) Handles CmdFaA6.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(6)) = "Y") Then
                If (MAUT <> "1" And MAUT <> "0") Then
                    Para = "FCTY"
                    ExpCsFaListNew.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdFaA7_Click(sender As Object, e As EventArgs) Handles CmdFaA7.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(7)) = "Y") Then
                If (MAUT <> "1" And MAUT <> "0") Then
                    Para = "FCTY"
                    ExpCsFaListNew.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdFaA8_Click(sender As Object, e As EventArgs) Handles CmdFaA8.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(8)) = "Y") Then
                If (MAUT <> "1" And MAUT <> "0") Then
                    Para = "FCTY"
                    ExpCsFaListNew.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdFaA9_Click(sender As Object, e As EventArgs) Handles CmdFaA9.Click
        If (PwdOk = "Y") Then
            If (Trim(Menu2(9)) = "Y") Then
                ' For these case types, PIQT "FAXLSTOSTM" is set and ExpExcelToAdo opens.
                ' "ELLEVAN" does nothing, and any other case type only sets Para to "FALISTIN"
                ' without opening a form.
                If CaseType = "VELNETRO" Or CaseType = "RT" Or CaseType = "STA" Then
                    PIQT = "FAXLSTOSTM"
                    ExpExcelToAdo.Show()
                ElseIf (CaseType = "ELLEVAN") Then

                Else
                    Para = "FALISTIN"
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides Label19 and sets Mnu to 3. It then lays out CmdOdrA0 to CmdOdrA8 with the same row
    ''' spacing as the factory menu, but all at width 3500 * ScrRate2.
    ''' </summary>
    Private Sub CmdOdrStm_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdOdrStm.MouseMove
        Label19.Visible = False

        Mnu = 3

        ControlHide2()

        Dim i As Integer

        For i = 0 To 8
            Controls.Item("CmdOdrA" & Trim(i)).Visible = True
            Controls.Item("CmdOdrA" & CStr(i)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            Controls.Item("CmdOdrA" & CStr(i)).Top = CInt(CmdOdrStm.Top + CmdOdrStm.Height + ScrRate * i * 400 * 0.75)
            Controls.Item("CmdOdrA" & CStr(i)).Left = CmdOdrStm.Left
            Controls.Item("CmdOdrA" & CStr(i)).Height = CInt(CmdOdrStm.Height * 0.75)
            Controls.Item("CmdOdrA" & CStr(i)).Width = CInt(ScrRate2 * 3500)
        Next


        CmdOdrA0.Text = "*訂單資料印表"
        CmdOdrA1.Text = "*訂單資料轉 EXCEL 檔[教學影片 # 6]"
        CmdOdrA2.Text = "*訂單轉附圖片EXCEL[教學影片 # 6]"
        CmdOdrA3.Text = "*訂單工廠名錄印表"
        ' CmdOdrA4 has a caption only for CaseType "RT" and is otherwise blank but still visible.
        If CaseType = "RT" Then
            CmdOdrA4.Text = "*訂單選項印表"
        Else
            CmdOdrA4.Text = ""
        End If
        CmdOdrA5.Text = "*訂單出貨狀況查詢"
        CmdOdrA6.Text = "*訂單附註條款增修(中文)[教學影片 # 6]"
        CmdOdrA7.Text = "*訂單附註條款增修(英文)"
        If (MAUT = "3" Or MAUT = "4") Then
            CmdOdrA8.Text = "*有副 P/I 或 樣品單的到貨增修"
        Else
            CmdOdrA8.Text = "*有副 P/I 或 樣品單的到貨增修"
        End If


        ' MAUT "0" enables CmdOdrA0 and CmdOdrA6; "1" adds CmdOdrA5; "2" adds CmdOdrA1 to
        ' CmdOdrA3; "3" and "4" enable all nine. Any other value leaves Enabled unchanged.
        If MAUT = "0" Then
            CmdOdrA0.Enabled = True
            CmdOdrA1.Enabled = False
            CmdOdrA2.Enabled = False
            CmdOdrA3.Enabled = False
            CmdOdrA4.Enabled = False
            CmdOdrA5.Enabled = False
            CmdOdrA6.Enabled = True
            CmdOdrA7.Enabled = False
            CmdOdrA8.Enabled = False
        ElseIf MAUT = "1" Then
            CmdOdrA0.Enabled = True
            CmdOdrA1.Enabled = False
            CmdOdrA2.Enabled = False
            CmdOdrA3.Enabled = False
            CmdOdrA4.Enabled = False
            CmdOdrA5.Enabled = True
            CmdOdrA6.Enabled = True
            CmdOdrA7.Enabled = False
            CmdOdrA8.Enabled = False
        ElseIf MAUT = "2" Then
            CmdOdrA0.Enabled = True
            CmdOdrA1.Enabled = True
            CmdOdrA2.Enabled = True
            CmdOdrA3.Enabled = True
            CmdOdrA4.Enabled = False
            CmdOdrA5.Enabled = True
            CmdOdrA6.Enabled = True
            CmdOdrA7.Enabled = False
            CmdOdrA8.Enabled = False
        ElseIf MAUT = "3" Then
            CmdOdrA0.Enabled = True
            CmdOdrA1.Enabled = True
            CmdOdrA2.Enabled = True
            CmdOdrA3.Enabled = True
            CmdOdrA4.Enabled = True
            CmdOdrA5.Enabled = True
            CmdOdrA6.Enabled = True
            CmdOdrA7.Enabled = True
            CmdOdrA8.Enabled = True
        ElseIf MAUT = "4" Then
            CmdOdrA0.Enabled = True
            CmdOdrA1.Enabled = True
            CmdOdrA2.Enabled = True
            CmdOdrA3.Enabled = True
            CmdOdrA4.Enabled = True
            CmdOdrA5.Enabled = True
            CmdOdrA6.Enabled = True
            CmdOdrA7.Enabled = True
            CmdOdrA8.Enabled = True
        End If

    End Sub


End Class
