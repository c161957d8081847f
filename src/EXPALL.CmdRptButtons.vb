' Click handlers for the report buttons set shared flags and then open a follow-up form. Buttons 2
' and 3 first set TutorStatus from DayOver. They then require PIC-PITEST.MDB under OPIDIR and stop
' with a message if it is absent; otherwise they assign ReportTurn, PIQT, Para, Cmd0Trn and
' ShowOrNo01, all before ReportTutor.Show is called. Button 5 makes the same file check but sets
' its own Para and opens ExpOdrP. The tutorial button re-enables other buttons and moves the
' pointer onto CmdBig.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Private Sub CmdRpt2_Click(sender As Object, e As EventArgs) Handles CmdRpt2.Click
        ' A DayOver of "Y" maps TutorStatus to "X"; any other value, including empty, gives "Y".
        If DayOver = "Y" Then '是否已超過執行日
            TutorStatus = "X" '行政功能-還有超過執行日
        Else
            TutorStatus = "Y" '行政功能-超過執行日
        End If
        ' Dir returns an empty string when no file matches, so a blank result means the P/I
        ' database has not been created yet.
        If Trim(Dir(OPIDIR & "PIC-PITEST.MDB")) = "" Then
            MsgBox("你還沒有建立 P/I, 無法轉 P/I !!")
            Exit Sub
        Else
            ReportTurn = 2
            PIQT = "PI"
            Para = "ODAM"
            Cmd0Trn = "1"
            ShowOrNo01 = "1"   '按功能叫上訂單
            ReportTutor.Show()
        End If
    End Sub

    Private Sub CmdRpt3_Click(sender As Object, e As EventArgs) Handles CmdRpt3.Click
        If DayOver = "Y" Then '是否已超過執行日
            TutorStatus = "X" '行政功能-還有超過執行日
        Else
            TutorStatus = "Y" '行政功能-超過執行日
        End If
        If Trim(Dir(OPIDIR & "PIC-PITEST.MDB")) = "" Then
            MsgBox("你還沒有建立 P/I, 無法轉詢價單 !!")
            Exit Sub
        Else
            ' Same settings as button 2 except ReportTurn, which is the only value telling the two
            ' requests apart.
            ReportTurn = 3
            PIQT = "PI"
            Para = "ODAM"
            Cmd0Trn = "1"
            ShowOrNo01 = "1"   '按功能叫上訂單
            ReportTutor.Show()
        End If
    End Sub

    Private Sub CmdRpt4_Click(sender As Object, e As EventArgs) Handles CmdRpt4.Click
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt5_Click(sender As Object, e As EventArgs) Handles CmdRpt5.Click
        ' Unlike buttons 2 and 3, this path leaves TutorStatus untouched.
        If Trim(Dir(OPIDIR & "PIC-PITEST.MDB")) = "" Then
            MsgBox("你還沒有建立 P/I, 無法轉印訂單 !!")
            Exit Sub
        Else
            ReportTurn = 5
            Para = "ODRPICTURE"
            ExpOdrP.Show()
        End If
    End Sub

    Private Sub CmdRpt6_Click(sender As Object, e As EventArgs) Handles CmdRpt6.Click
        ' ReportTurn and Cmd0Trn stay changed even though no form opens here.
        ReportTurn = 6
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt7_Click(sender As Object, e As EventArgs) Handles CmdRpt7.Click
        ReportTurn = 7
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt8_Click(sender As Object, e As EventArgs) Handles CmdRpt8.Click
        ReportTurn = 8
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt9_Click(sender As Object, e As EventArgs) Handles CmdRpt9.Click
        ReportTurn = 9
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt10_Click(sender As Object, e As EventArgs) Handles CmdRpt10.Click
        ReportTurn = 10
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdRpt11_Click(sender As Object, e As EventArgs) Handles CmdRpt11.Click
        ReportTurn = 11
        Cmd0Trn = "1"
        MsgBox("建置中")
    End Sub

    Private Sub CmdGoTutor_Click(sender As Object, e As EventArgs) Handles CmdGoTutor.Click '按教學則隱藏教學按鈕
        CmdGoTutor.Visible = False
        CmdBusy.Visible = False
        CmdSin.Enabled = True
        CmdNet.Enabled = True
        CmdNoteBook.Enabled = True
        CmdBig.BackColor = System.Drawing.SystemColors.Control
        ' The target is 30 pixels right of and 10 pixels below CmdBig's top-left corner in form
        ' coordinates; PointToScreen then converts it to screen pixels.
        pt01 = New Point(CmdBig.Left + 30, CmdBig.Top + 10)

        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        ' Screen pixels are scaled to the 0 to 65535 range passed to mouse_event; for example, X
        ' 960 on a 1920-wide screen gives 32767.5, which CInt rounds to 32768.
        x1 = CInt((pts1.X * 65535) / Screen1.Width)
        y1 = CInt((pts1.Y * 65535) / Screen1.Height)
        mouse_event(32775, x1, y1, 0, 0)
    End Sub

    Private Sub BtnWatchMv_Click(sender As Object, e As EventArgs) Handles BtnWatchMv.Click
        ' Process.Start receives the page address to open the video.
        System.Diagnostics.Process.Start("https://www.vendor.example/ViewVideo.aspx")
    End Sub
End Class
