' Drives a timer-based guided tutorial on the EXPALL form. One tick handler animates whichever
' stage ExpBrarorexA.FlashObj names, and four click handlers choose a tutorial target. The tick
' handler counts its own ticks in TextFlash.Text and flashes label, button or window-title colors
' and text on alternating counts. On the last count it settles the controls, stops Timer1 and, in
' some stages, moves the mouse with mouse_event. The click handlers record the chosen step in
' TutorTrn, which the TUTORBUTTON stage later reads to pick its button, and every cursor move
' reuses the shared fields pt01, pts1, Screen1, x1 and y1.
Imports system.data.oledb
Imports system.data
Imports System.Math
Imports system.io.file
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ExpBrarorexA.FlashObj picks the mode. No block changes it, so only one block runs per tick.
    ''' Each mode stops the timer itself on its last tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' TextFlash.Text is compared and incremented as a number through VB string-number
        ' conversion, so it must hold a numeric string when the stage starts. Starting from 0, the
        ' ticks that raise it to 1 through 10 alternate red on odd counts and blue on even counts,
        ' and the next tick, seeing 10, ends the stage.
        If ExpBrarorexA.FlashObj = "START001" Then
            LblExp0.Visible = True
            ' The label's font, position, size and message are reapplied on every tick of this
            ' stage, scaled by FontRate, ScrRate and ScrRate2; the width uses ScrRate2 while the
            ' other measures use ScrRate.
            LblExp0.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
            LblExp0.AutoSize = False
            LblExp0.Top = ScrRate * 2000
            LblExp0.Left = ScrRate * 2800
            LblExp0.Height = ScrRate * 900
            LblExp0.Width = ScrRate2 * 5000
            LblExp0.Text = "你還沒有看過本系統的 AI [人工智慧] 教學, 我們現在 " & vbCrLf & vbCrLf & "就進入 [進教學及展示版] 讓你看自動式教學 !"
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If CInt(TextFlash.Text) Mod 2 = 0 Then
                    LblExp0.ForeColor = Color.Blue
                    LblExp0.Text = LblExp0.Text
                    CmdBig.ForeColor = Color.Blue
                Else
                    LblExp0.ForeColor = Color.Red
                    LblExp0.Text = LblExp0.Text
                    CmdBig.ForeColor = Color.Red
                End If
            Else
                Timer1.Stop()
                Timer1.Enabled = False
                CmdSin.Enabled = True
                CmdNet.Enabled = True
                CmdNoteBook.Enabled = True
                CmdBig.BackColor = System.Drawing.SystemColors.Control
                ' Finishing re-enables the three command buttons, then aims the pointer 30 px
                ' right and 10 px down from CmdBig's top-left corner, converted to screen
                ' coordinates.
                pt01 = New Point(CmdBig.Left + 30, CmdBig.Top + 10)
                pts1 = Me.PointToScreen(pt01)
                Screen1 = Screen.GetBounds(pts1)
                ' The pixel position is scaled to a 0–65535 range across the screen found by
                ' GetBounds, the absolute scale mouse_event takes; for example, X 960 on a
                ' 1920-wide screen gives 32767.5, stored in x1.
                x1 = (65535 * pts1.X) / Screen1.Width
                y1 = (65535 * pts1.Y) / Screen1.Height
                mouse_event(32775, x1, y1, 0, 0)
            End If
        End If
        ' The limit of 2 means only counts 1 and 2 occur here, so of the odd-number list only
        ' count 1 matches: the first tick shows the six prompts, the second blanks them, and the
        ' third runs the final branch.
        If ExpBrarorexA.FlashObj = "CMDTUTORSHOW" Then
            LblExp0.Visible = False
            If TextFlash.Text < 2 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    ' FaA000 and CsA000 equal to "N" select the step prompts asking the user to
                    ' set the Chinese and English headers first; otherwise those two buttons offer
                    ' the factory and customer directory actions.
                    If FaA000 = "N" Then
                        CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文表頭], 請將滑鼠移到我這裏點一下去設定  !!"
                    Else
                        CmdTutor0.Text = " 如你要將工廠的名稱地址... 加入工廠名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                    End If
                    If CsA000 = "N" Then
                        CmdTutor1.Text = "步驟二: 你還沒設定您公司的[英文表頭], 請將滑鼠移到我這裏點一下去設定 !!"
                    Else
                        CmdTutor1.Text = "如你將客戶的名稱地址... 加入客戶名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                    End If
                    CmdTutor2.Text = "如你要將資料加入總檔中[所謂的建產品檔], 請將滑鼠移到我這裏點一下 !!"
                    CmdTutor3.Text = "直接打一張新的官式發票[P/I],或報價單[不用先建產品檔], 請將滑鼠移到我這裏點一下 !!"
                    CmdTutor4.Text = "如果你是要修改一張官式發票[P/I],或報價單,   請將滑鼠移到我這裏點一下 !!"
                    CmdTutor5.Text = "如果你是要製作一張新的裝箱單 Packing List,   請將滑鼠移到我這裏點一下 !!"
                Else
                    CmdTutor0.Text = ""
                    CmdTutor1.Text = ""
                    CmdTutor2.Text = ""
                    CmdTutor3.Text = ""
                    CmdTutor4.Text = ""
                    CmdTutor5.Text = ""
                End If
            Else
                If FaA000 = "N" Then
                    CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文表頭], 請將滑鼠移到我這裏點一下去設定  !!"
                Else
                    CmdTutor0.Text = " 如你要將工廠的名稱地址... 加入工廠名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                End If
                If CsA000 = "N" Then
                    CmdTutor1.Text = "步驟二: 你還沒設定您公司的[英文表頭], 請將滑鼠移到我這裏點一下去設定 !!"
                Else
                    CmdTutor1.Text = "如你要將客戶的名稱地址... 加入客戶名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                End If
                CmdTutor2.Text = "如你要將資料加入總檔中[所謂的建產品檔], 請將滑鼠移到我這裏點一下 !!"
                CmdTutor3.Text = "直接打一張新的官式發票[P/I],或報價單[不用先建產品檔], 請將滑鼠移到我這裏點一下 !!"
                CmdTutor4.Text = "如果你是要修改一張官式發票[P/I],或報價單,   請將滑鼠移到我這裏點一下 !!"
                CmdTutor5.Text = "如果你是要製作一張新的裝箱單 Packing List,   請將滑鼠移到我這裏點一下 !!"
                ' Until both headers are set, only the first two tutor buttons stay usable, so the
                ' user is held to steps one and two.
                If CsA000 = "N" Or FaA000 = "N" Then
                    CmdTutor2.Enabled = False
                    CmdTutor3.Enabled = False
                    CmdTutor4.Enabled = False
                    CmdTutor5.Enabled = False
                End If
                Timer1.Stop()
                Timer1.Enabled = False
                ' SendKeyProcedure takes no arguments, so SendKeyCode must be assigned before the
                ' call.
                SendKeyCode = "0001"
                Call SendKeyProcedure()
            End If
        End If
        ' TutorTrn values 0 to 5 map to CmdFaA0, CmdCstmA0, CmdFaA4, CmdPiA0, CmdPiA1 and
        ' CmdPkgA0, and the chosen button is widened on every tick; any other value changes no
        ' button.
        If ExpBrarorexA.FlashObj = "TUTORBUTTON" Then
            If TutorTrn = 0 Then
                CmdFaA0.Width = ScrRate2 * 5000
            End If
            If TutorTrn = 1 Then
                CmdCstmA0.Width = ScrRate2 * 5000
            End If
            If TutorTrn = 2 Then
                CmdFaA4.Width = ScrRate2 * 5000
            End If
            If TutorTrn = 3 Then
                CmdPiA0.Width = ScrRate2 * 5000
            End If
            If TutorTrn = 4 Then
                CmdPiA1.Width = ScrRate2 * 5000
            End If
            If TutorTrn = 5 Then
                CmdPkgA0.Width = ScrRate2 * 5000
            End If
            ' Counts 1 to 40 update the chosen button's text with the count halved as seconds; /
            ' is floating division, so count 7 shows 3.5. Even counts 2 to 20 turn the text red
            ' and all other counts blue, so it blinks through count 20 and then stays blue.
            If TextFlash.Text < 40 Then
                TextFlash.Text += 1
                If TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Or TextFlash.Text = "8" Or TextFlash.Text = "10" Or TextFlash.Text = "12" Or TextFlash.Text = "14" Or TextFlash.Text = "16" Or TextFlash.Text = "18" Or TextFlash.Text = "20" Then
                    If TutorTrn = 0 Then
                        CmdFaA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdFaA0.ForeColor = Color.Red
                    End If
                    If TutorTrn = 1 Then
                        CmdCstmA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdCstmA0.ForeColor = Color.Red
                    End If
                    If TutorTrn = 2 Then
                        CmdFaA4.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdFaA4.ForeColor = Color.Red
                    End If
                    If TutorTrn = 3 Then
                        CmdPiA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdPiA0.ForeColor = Color.Red
                    End If
                    If TutorTrn = 4 Then
                        CmdPiA1.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdPiA1.ForeColor = Color.Red
                    End If
                    If TutorTrn = 5 Then
                        CmdPkgA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                        CmdPkgA0.ForeColor = Color.Red
                    End If
                Else
                    If TutorTrn = 0 Then
                        CmdFaA0.ForeColor = Color.Blue
                        CmdFaA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                    If TutorTrn = 1 Then
                        CmdCstmA0.ForeColor = Color.Blue
                        CmdCstmA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                    If TutorTrn = 2 Then
                        CmdFaA4.ForeColor = Color.Blue
                        CmdFaA4.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                    If TutorTrn = 3 Then
                        CmdPiA0.ForeColor = Color.Blue
                        CmdPiA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                    If TutorTrn = 4 Then
                        CmdPiA1.ForeColor = Color.Blue
                        CmdPiA1.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                    If TutorTrn = 5 Then
                        CmdPkgA0.ForeColor = Color.Blue
                        CmdPkgA0.Text = "請你用滑鼠點我一下開始做, 或等 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    End If
                End If
            Else
                ' On the tick after count 40, the chosen button's back color is reset and the
                ' pointer is aimed 100 px right and 10 px down from its corner; with TutorTrn
                ' outside 0 to 5, pt01 keeps whatever point was last stored in it.
                If TutorTrn = 0 Then
                    CmdFaA0.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdFaA0.Left + 100, CmdFaA0.Top + 10)
                End If
                If TutorTrn = 1 Then
                    CmdCstmA0.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdCstmA0.Left + 100, CmdCstmA0.Top + 10)
                End If
                If TutorTrn = 2 Then
                    CmdFaA4.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdFaA4.Left + 100, CmdFaA4.Top + 10)
                End If
                If TutorTrn = 3 Then
                    CmdPiA0.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdPiA0.Left + 100, CmdPiA0.Top + 10)
                End If
                If TutorTrn = 4 Then
                    CmdPiA1.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdPiA1.Left + 100, CmdPiA1.Top + 10)
                End If
                If TutorTrn = 5 Then
                    CmdPkgA0.BackColor = System.Drawing.SystemColors.Control
                    pt01 = New Point(CmdPkgA0.Left + 100, CmdPkgA0.Top + 10)
                End If
                pts1 = Me.PointToScreen(pt01)
                Screen1 = Screen.GetBounds(pts1)
                x1 = (65535 * pts1.X) / Screen1.Width
                y1 = (65535 * pts1.Y) / Screen1.Height
                mouse_event(32775, x1, y1, 0, 0)
                Timer1.Stop()
                Timer1.Enabled = False
            End If
        End If

        ' Blinks the window title. Odd counts 1, 3 and 5 set the form's ForeColor blue and write
        ' the edition title chosen by MAUT, while even counts blank it; the tick after count 6
        ' restores ForeColor and the title, then stops.
        If ExpBrarorexA.FlashObj = "00001" Then
            If TextFlash.Text < 6 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    ForeColor = Color.Blue
                    ' The version is built as Major & "." & Minor & Revision with no separator
                    ' before Revision, so Major 2, Minor 1, Revision 0 reads "2.10"; Enddate and
                    ' Mkey come from ProSinMdl01. MAUT values other than 1, 2 or 3 leave the title
                    ' unchanged on these ticks.
                    If MAUT = "1" Then Me.Text = "貿易尖兵出口作業系統[簡易版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                    If MAUT = "2" Then Me.Text = "貿易尖兵出口作業系統[專業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                    If MAUT = "3" Then Me.Text = "貿易尖兵出口作業系統[企業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                Else
                    Me.Text = ""
                End If
            Else
                ForeColor = System.Drawing.SystemColors.ControlText
                If MAUT = "1" Then Me.Text = "貿易尖兵出口作業系統[簡易版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                If MAUT = "2" Then Me.Text = "貿易尖兵出口作業系統[專業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                If MAUT = "3" Then Me.Text = "貿易尖兵出口作業系統[企業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & ProSinMdl01.Enddate & "產品金鑰 " & ProSinMdl01.Mkey
                Timer1.Stop()
                Timer1.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets TutorTrn to 0 for the TUTORBUTTON stage and moves the pointer 10 px inside CmdFaStm's
    ''' corner. It uses the same 0–65535 scaling as the tick handler but a different mouse_event
    ''' flag value, and gives CmdFaA0 a hand cursor.
    ''' </summary>
    Private Sub CmdTutor0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTutor0.Click
        TutorTrn = 0
        pt01 = New Point(CmdFaStm.Left + 10, CmdFaStm.Top + 10)
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = (65535 * pts1.X) / Screen1.Width
        y1 = (65535 * pts1.Y) / Screen1.Height
        mouse_event(32769, x1, y1, 0, 0)
        CmdFaA0.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
    ''' <summary>
    ''' Works like CmdTutor0_Click for step 1, aiming at CmdCstmStm and marking CmdCstmA0, the
    ''' button TUTORBUTTON handles for TutorTrn 1.
    ''' </summary>
    Private Sub CmdTutor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTutor1.Click
        TutorTrn = 1
        pt01 = New Point(CmdCstmStm.Left + 10, CmdCstmStm.Top + 10)
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = (65535 * pts1.X) / Screen1.Width
        y1 = (65535 * pts1.Y) / Screen1.Height
        mouse_event(32769, x1, y1, 0, 0)
        CmdCstmA0.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
    ''' <summary>
    ''' Step 2 aims at CmdFaStm like step 0 but marks CmdFaA4, the button TUTORBUTTON handles for
    ''' TutorTrn 2.
    ''' </summary>
    Private Sub CmdTutor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTutor2.Click
        TutorTrn = 2
        pt01 = New Point(CmdFaStm.Left + 10, CmdFaStm.Top + 10)
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = (65535 * pts1.X) / Screen1.Width
        y1 = (65535 * pts1.Y) / Screen1.Height
        mouse_event(32769, x1, y1, 0, 0)
        CmdFaA4.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
    ''' <summary>
    ''' Step 3 also gives CmdTutor3 itself a hand cursor before aiming at CmdPiStm and marking
    ''' CmdPiA0.
    ''' </summary>
    Private Sub CmdTutor3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTutor3.Click
        TutorTrn = 3
        CmdTutor3.Cursor = System.Windows.Forms.Cursors.Hand
        pt01 = New Point(CmdPiStm.Left + 10, CmdPiStm.Top + 10)
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = (65535 * pts1.X) / Screen1.Width
        y1 = (65535 * pts1.Y) / Screen1.Height
        mouse_event(32769, x1, y1, 0, 0)
        CmdPiA0.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
End Class
