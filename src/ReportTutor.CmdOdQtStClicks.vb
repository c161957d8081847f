' Handles the two history buttons of the ReportTutor form: one sets TxtROrTextC to "QTSTATU" and
' calls LqtStatItemFind, the other sets "ODSTATU" and calls LOdStatItemFind. Both refuse to run
' when MAUT is "1", then split on TutorStatus. For "Y" or "X" they stop Timer1 and hide the
' tutorial controls before setting StatuChkMark and TxtROrTextC and calling the lookup. For any
' other status they may first load a history file, then make the same assignments and call.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Media
Imports System.DirectoryServices

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports JRO
Imports ADOX

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Private Sub CmdOdQtSt0_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdOdQtSt0.MouseEnter
    End Sub
    ''' <summary>
    ''' When TRecQtst is zero in tutor status this handler only shows a message, so the lookup runs
    ''' only when there are records or outside tutor status.
    ''' </summary>
    Private Sub CmdOdQtSt0_Click1(sender As System.Object, e As System.EventArgs) Handles CmdOdQtSt0.Click

        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有",, vbNullString)
            Exit Sub
        End If
        Dim pf As Integer
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If TRecQtst = 0 Then
                MsgBox("報價歷史紀錄擋目前沒資料 ! 請點[確定] !!")
                Exit Sub
            Else
                Timer1.Enabled = False
                ' Control names are built from pf. One pass hides Text10 to Text143 and Label10 to
                ' Label143. Because + binds tighter than &, pf + 70 names Text170 to Text189. The
                ' Text8 check covers Text822 to Text839. For example, pf = 5 hides Text15,
                ' Label15, Text175 and Text75. Controls.Item returns Nothing for an unknown name,
                ' so every such control must be a direct child of the form, or the property set
                ' throws.
                For pf = 0 To 43
                    Me.Controls.Item("Text1" & pf).Visible = False
                    Me.Controls.Item("Label1" & pf).Visible = False
                    If pf < 20 Then
                        Me.Controls.Item("Text1" & pf + 70).Visible = False
                        Me.Controls.Item("Text7" & pf).Visible = False
                    End If
                    If pf > 21 And pf <= 39 Then Me.Controls.Item("Text8" & pf).Visible = False
                Next
                LblExp0.Visible = False
                LblExp1.Visible = False
                CmdJalrinex.Visible = False
                ChkToDbs.Visible = False
                ChkToDes.Visible = False
                CmdPict.Visible = False
                Cmd08.Visible = False
                CmdOdQtSt0.Visible = False
                CmdOdQtSt1.Visible = False
                CmdHelp.Visible = False
                Cmd120.Visible = False
                Cmd117.Visible = False
                Cmd118.Visible = False
                Cmd119.Visible = False
                Cmd20.Visible = False
                Cmd21.Visible = False
                Cmd22.Visible = False
                Cmd23.Visible = False
                Cmd24.Visible = False
                Cmd25.Visible = False
                ' Both markers are assigned before the lookup call, matching the non-tutor path.
                StatuChkMark = "STATU"
                TxtROrTextC = "QTSTATU"
                LqtStatItemFind()

            End If

        Else 'tutorStatus<>"Y"
            ' The quotation history file is loaded only when GoVer is neither LOCAL nor AZURE and
            ' Cmd0Trn is "1".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                'FOR XML
                If Cmd0Trn = "1" Then Call CallQtstatuFile()
            End If
            StatuChkMark = "STATU"
            TxtROrTextC = "QTSTATU"
            LqtStatItemFind()

        End If

    End Sub
    ''' <summary>
    ''' The gating matches the quotation button but checks TRecOdst. When it is zero in tutor
    ''' status, this handler runs a tutorial step pointing at Cmd20 instead of showing a message.
    ''' </summary>
    Private Sub CmdOdQtSt1_Click(sender As System.Object, e As System.EventArgs) Handles CmdOdQtSt1.Click
        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有",, vbNullString)
            Exit Sub
        End If
        Dim pf As Integer
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If TRecOdst = 0 Then

                ' Each Text8 box from 22 to 39 takes the position and size of the hidden Text1 box
                ' with the same number, so the explanation text appears where those boxes were.
                For pf = 22 To 39
                    Me.Controls.Item("Text1" & pf).Visible = False
                    Me.Controls.Item("Text8" & pf).Top = Me.Controls.Item("Text1" & pf).Top
                    Me.Controls.Item("Text8" & pf).Left = Me.Controls.Item("Text1" & pf).Left
                    Me.Controls.Item("Text8" & pf).Height = Me.Controls.Item("Text1" & pf).Height
                    Me.Controls.Item("Text8" & pf).Width = Me.Controls.Item("Text1" & pf).Width
                    Me.Controls.Item("Text8" & pf).Visible = True
                    Me.Controls.Item("Text8" & pf).Text = ""

                Next

                For pf = 22 To 39
                    Me.Controls.Item("Text8" & pf).ForeColor = System.Drawing.Color.Red
                Next

                For pf = 22 To 25
                    Me.Controls.Item("Text8" & pf).ForeColor = System.Drawing.SystemColors.WindowText
                Next
                Text822.Text = "前面我們在輸入 P/I 的第一筆資料時, 已經說明了"
                Text823.Text = "各種欄位如何存到哪種資料庫. 由於在輸入那筆資料"
                Text824.Text = "時, 系統裏面是沒有任何資料的, 現在有資料了,  "
                Text825.Text = "我們就來告訴你, 各種 [按鈕] 的用途 ! "
                Text826.Text = ""
                Text827.Text = "由於還沒有下過訂單,所以[成交歷史紀錄]沒有資料."
                Text828.Text = ""
                Text829.Text = "接下來我們將滑鼠移到 [要修改幣別請點此按鈕] 那個"
                Text830.Text = "按鈕,請你幫忙點一下或點[到下一步] 粉紅色按紐 !"
                Text831.Text = ""


                CmdOdQtSt0.ForeColor = System.Drawing.SystemColors.ControlText
                CmdOdQtSt1.ForeColor = System.Drawing.SystemColors.ControlText
                ' Both history buttons are disabled so this step cannot be re-entered while the
                ' tutorial waits on Cmd20.
                CmdOdQtSt0.Enabled = False
                CmdOdQtSt1.Enabled = False
                Cmd20.Cursor = System.Windows.Forms.Cursors.Hand
                Cmd20.ForeColor = System.Drawing.Color.Red
                CmdNextStep.Visible = True
                ' CmdNextStep sits just below Text830 with its right edge aligned to Text830's
                ' right edge, because Left is that edge minus the button's width of ScrRate2 *
                ' 3000.
                CmdNextStep.Top = Text830.Top + Text830.Height
                CmdNextStep.Left = Text830.Left + Text830.Width - ScrRate2 * 3000#
                CmdNextStep.Height = ScrRate * 300#
                CmdNextStep.Width = ScrRate2 * 3000#
                ' The point 20 right and 10 down from Cmd20's corner is converted to screen
                ' coordinates. It is then scaled to the 0 to 65535 range that absolute mouse_event
                ' expects across the virtual screen. For example, with Left 0 and Width 1920, X
                ' 960 gives 960 * 65535 / 1920 = 32767.5. &H4000 is the Win32 virtual-desk flag,
                ' which matches scaling by VirtualScreen.
                pt01 = New System.Drawing.Point(Cmd20.Left + 20, Cmd20.Top + 10)
                pts1 = PointToScreen(pt01)
                Screen1 = SystemInformation.VirtualScreen
                x1 = (pts1.X - Screen1.Left) * 65535 / Screen1.Width
                y1 = (pts1.Y - Screen1.Top) * 65535 / Screen1.Height
                mouse_event(MOUSEEVENTF_MOVE Or MOUSEEVENTF_ABSOLUTE Or &H4000, x1, y1, 0, 0)

                ' The flash settings are set before Timer1 starts at a 200 ms interval.
                FlashObj2 = "CMD20"
                TextFlash.Text = "0"
                FlashSec = 20

                Timer1.Interval = 200

                Timer1.Enabled = True
                Timer1.Start()
            Else
                'TutorStatus = "Y" ma TRecOdst <> 0
                Timer1.Enabled = False
                For pf = 0 To 43
                    Me.Controls.Item("Text1" & pf).Visible = False
                    Me.Controls.Item("Label1" & pf).Visible = False
                    If pf < 20 Then
                        Me.Controls.Item("Text1" & pf + 70).Visible = False
                        Me.Controls.Item("Text7" & pf).Visible = False
                    End If
                    If pf > 21 And pf <= 39 Then Me.Controls.Item("Text8" & pf).Visible = False
                Next
                LblExp0.Visible = False
                LblExp1.Visible = False
                CmdJalrinex.Visible = False
                ChkToDbs.Visible = False
                ChkToDes.Visible = False
                CmdPict.Visible = False
                Cmd08.Visible = False
                CmdOdQtSt0.Visible = False
                CmdOdQtSt1.Visible = False
                CmdHelp.Visible = False
                Cmd120.Visible = False
                Cmd117.Visible = False
                Cmd118.Visible = False
                Cmd119.Visible = False
                Cmd20.Visible = False
                Cmd21.Visible = False
                Cmd22.Visible = False
                Cmd23.Visible = False
                Cmd24.Visible = False
                Cmd25.Visible = False
                StatuChkMark = "STATU"
                ' This path differs from the quotation path only in the marker value and the
                ' lookup method it calls.
                TxtROrTextC = "ODSTATU"
                LOdStatItemFind()
            End If

        Else 'tutorStatus<>"Y"
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                'FOR XML
                If Cmd0Trn = "1" Then Call CallOdstatuFile()
            End If
            StatuChkMark = "STATU"
            TxtROrTextC = "ODSTATU"
            LOdStatItemFind()

        End If


    End Sub

End Class
