' Lays out and restores the shared form that serves several data-maintenance screens, with the
' screen chosen by the global Para and the sub-mode by Para2. FormReNew hides all controls,
' resizes the form to a 9600 by 7200 design grid scaled by ScrRate (vertical) and ScrRate2
' (horizontal), then shows and captions a row of Cmd0n buttons for the current Para. CmdReturn0
' either calls FormReNew again to return from a sub-mode to the button row, or closes the open
' recordset and connection and hands control back to EXPALL. CmdReturn1 toggles a one-character
' review mark on the current Rs1 record and saves it at once.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub FormReNew()
        ' Starts from a blank form so each Para branch below only has to show the controls it
        ' uses.
        ControlHide()
        Me.Font = New Font("細明體", 9 * FontRate)
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' The Para tests are separate Ifs, not ElseIf, but no value matches two of them, so at
        ' most one button layout runs. An unlisted Para leaves only the resized, empty form.
        If Para = "SETUNIT" Then
            Dim i As Integer = 0
            ' Finds the buttons by name, so controls Cmd00 to Cmd06 must sit directly in
            ' Me.Controls. A missing name returns Nothing and the property set throws. Me.Left was
            ' just set to 0, so each Left is i button widths. With ScrRate2 = 0.1 and i = 3, Left
            ' = 0.1 * 3 * 9600 / 7 ≈ 411.4, rounded when stored in the Integer property.
            Do Until i >= 7
                Me.Controls.Item("Cmd0" & CStr(i)).Font = New Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd0" & CStr(i)).Visible = True
                Me.Controls.Item("Cmd0" & CStr(i)).Top = ScrRate * 0
                Me.Controls.Item("Cmd0" & CStr(i)).Left = Me.Left + ScrRate2 * i * 9600 / 7
                Me.Controls.Item("Cmd0" & CStr(i)).Height = ScrRate * 400
                Me.Controls.Item("Cmd0" & CStr(i)).Width = ScrRate2 * 9600 / 7
                i = i + 1
            Loop
            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            ' Cmd03 to Cmd05 stay visible in this mode, but with empty captions.
            Cmd03.Text = ""
            Cmd04.Text = ""
            Cmd05.Text = ""
            Cmd06.Text = "結    束"
        End If

        If (Para = "FALIST" Or Para = "CSLIST" Or Para = "FCTY") Then
            If Para = "FALIST" Then
                ' HelpCode is set only for FALIST and CSLIST. For FCTY it keeps whatever value it
                ' already had.
                HelpCode = "ExpCsFaListNew_Load_FALIST"
            End If
            If Para = "CSLIST" Then
                HelpCode = "ExpCsFaListNew_Load_CSLIST"
            End If
            ' Both marks are cleared before ChKA000Title runs. On LOCAL and AZURE that call is
            ' skipped, so they stay empty and none of the tutor hints below can match.
            FaA000 = ""
            CsA000 = ""
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Call ChKA000Title()
            End If
            ' Six buttons here instead of seven, so each is 9600 / 6 = 1600 grid units wide.
            Dim n As Integer = 0
            Do Until n >= 6
                Me.Controls.Item("Cmd0" & CStr(n)).Font = New Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd0" & CStr(n)).Visible = True
                Me.Controls.Item("Cmd0" & CStr(n)).Top = ScrRate * 0
                Me.Controls.Item("Cmd0" & CStr(n)).Left = Me.Left + ScrRate2 * n * 9600 / 6
                Me.Controls.Item("Cmd0" & CStr(n)).Height = ScrRate * 400
                Me.Controls.Item("Cmd0" & CStr(n)).Width = ScrRate2 * 9600 / 6
                n = n + 1
            Loop

            If Para = "FALIST" And HelpCode = "ExpCsFaListNew_Load_FALIST" Then
                CmdHelp.Visible = True
                CmdHelp.Top = ScrRate * 6400
                CmdHelp.Left = Cmd00.Left
                CmdHelp.Height = ScrRate * 400
                ' 9600 / 6 * 3 = 4800, so the help button spans three buttons, half the form
                ' width, near the bottom at 6400.
                CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If

            If Para = "CSLIST" And HelpCode = "ExpCsFaListNew_Load_CSLIST" Then
                CmdHelp.Visible = True
                CmdHelp.Top = ScrRate * 6400
                CmdHelp.Left = Cmd00.Left
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If


            ' Each hint needs all four conditions. FaA000 values N and P give one text, G and H
            ' give another, and CsA000 N gives the CSLIST hint.
            If FaA000 = "N" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "FALIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑請將滑鼠移到 「新增資料」處點一下 !!!"
            End If

            If FaA000 = "P" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "FALIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑請將滑鼠移到 「新增資料」處點一下 !!!"
            End If

            If FaA000 = "G" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "FALIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑操作提示；" & vbCrLf & "1.於「新增資料」按左鍵繼續"
            End If

            If FaA000 = "H" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "FALIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑操作提示；" & vbCrLf & "1.於「新增資料」按左鍵繼續"
            End If

            If CsA000 = "N" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "CSLIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑請將滑鼠移到 「新增資料」處點一下 !!!"
            End If

            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"

            ' Runs after the hint blocks, so in tutor mode Y or X its label text replaces any hint
            ' set above.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                If Para = "FCTY" Or Para = "CSLIST" Or Para = "FALIST" Then
                    Cmd00.Cursor = Cursors.Hand
                    ' The target is 50 right and 10 below Cmd00's top-left corner in client
                    ' coordinates, then converted to screen coordinates.
                    pt01 = New Point(Cmd00.Left + 50, Cmd00.Top + 10)
                    pts1 = Me.PointToScreen(pt01)
                    Screen1 = Screen.GetBounds(pts1)
                    ' Scales the point to a 0 to 65535 range across the screen that contains it.
                    ' With X = 960 on a 1920-wide screen, x1 = 960 * 65535 / 1920 ≈ 32767.
                    x1 = pts1.X * 65535 / Screen1.Width
                    y1 = pts1.Y * 65535 / Screen1.Height
                    mouse_event(32769, x1, y1, 0, 0)
                    ' Stops Timer1 and records TimerClose = "Y" once the pointer has been moved.
                    Timer1.Stop()
                    Timer1.Enabled = False
                    TimerClose = "Y"
                    Lblcsfa01.Visible = True
                    Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                    Lblcsfa01.Left = Cmd00.Left
                    Lblcsfa01.Text = "已將滑鼠移到 「新增資料」處了.  請點一下 !!!"
                End If
            End If

        End If

        If Para = "ALL" Or Para = "CSTM" Or Para = "CNTY" Then
            Dim j As Integer = 0
            Do Until j >= 6
                Me.Controls.Item("Cmd0" & CStr(j)).Font = New Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd0" & CStr(j)).Visible = True
                Me.Controls.Item("Cmd0" & CStr(j)).Top = ScrRate * 0
                Me.Controls.Item("Cmd0" & CStr(j)).Left = Me.Left + ScrRate2 * j * 9600 / 6
                Me.Controls.Item("Cmd0" & CStr(j)).Height = ScrRate * 400
                Me.Controls.Item("Cmd0" & CStr(j)).Width = ScrRate2 * 9600 / 6
                j = j + 1
            Loop
            ' These modes leave Cmd00 visible but with no caption.
            Cmd00.Text = ""
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"
        End If

        If Para = "SASO" Then
            Dim k As Integer = 0
            Do Until k >= 6
                Me.Controls.Item("Cmd0" & CStr(k)).Font = New Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd0" & CStr(k)).Visible = True
                Me.Controls.Item("Cmd0" & CStr(k)).Top = ScrRate * 0
                Me.Controls.Item("Cmd0" & CStr(k)).Left = Me.Left + ScrRate2 * k * 9600 / 6
                Me.Controls.Item("Cmd0" & CStr(k)).Height = ScrRate * 400
                Me.Controls.Item("Cmd0" & CStr(k)).Width = ScrRate2 * 9600 / 6
                k = k + 1
            Loop

            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"

            Dim l As Integer = 0
            Do Until l >= 6
                Me.Controls.Item("LblExp" & CStr(l)).Visible = True
                ' Stacks the six explanation labels 300 units apart from 1000 down. For l = 5, Top
                ' = ScrRate * (1000 + 1500) = ScrRate * 2500.
                Me.Controls.Item("LblExp" & CStr(l)).Top = (ScrRate * 1000) + (ScrRate * 300 * l)
                Me.Controls.Item("LblExp" & CStr(l)).Left = Me.Left + ScrRate2 * 100
                Me.Controls.Item("LblExp" & CStr(l)).Width = ScrRate2 * 9400
                Me.Controls.Item("LblExp" & CStr(l)).Height = ScrRate * 300
                l = l + 1
            Loop

            LblExp0.Text = "建立 SASO 基本資料的目地, 就是在建立 SASO 裝箱簞時將 相關 SASO 編號的 SASO 品名轉入 PACKING LIST"
            LblExp1.Text = "及 INVOICE. 妳在打 P/I 時只輸入了 SASO 編號 ! 並沒有輸入SASO 品名 ! "
            LblExp2.Text = "SASO 作業的 流程是 在 P/I 中輸入 SASO 編號 [這些 SASO 編號在SASO基本資料中一定要有] 在 P/I 輸入的"
            LblExp3.Text = "會存到工廠的相關編號 [公司編號], 在 [裝箱單輸 SASO 編號] 的程序中 會從 P/I 中帶入 SASO 編號, 修改"
            LblExp4.Text = "後的 SASO 編號又會修改 P/I 中的 SASO 編號 !  修改完成後去 產生 SASO 裝箱單 ! 最後再從 "
            LblExp5.Text = "[裝箱單資料修改] 程序中 去印 SASO 裝箱單及 SASO INVOICE !"

        End If

        If Para = "NTUCSRMK" Then
            Dim m As Integer = 0
            Do Until m >= 6
                Me.Controls.Item("Cmd0" & CStr(m)).Font = New Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd0" & CStr(m)).Visible = True
                Me.Controls.Item("Cmd0" & CStr(m)).Top = ScrRate * 0
                Me.Controls.Item("Cmd0" & CStr(m)).Left = Me.Left + ScrRate2 * m * 9600 / 6
                Me.Controls.Item("Cmd0" & CStr(m)).Height = ScrRate * 400
                Me.Controls.Item("Cmd0" & CStr(m)).Width = ScrRate2 * 9600 / 6
                m = m + 1
            Loop
            ' Only the modify and exit buttons get captions in this mode. The other four show
            ' blank.
            Cmd00.Text = ""
            Cmd01.Text = "修改資料"
            Cmd02.Text = ""
            Cmd03.Text = ""
            Cmd04.Text = ""
            Cmd05.Text = "結    束"
        End If
    End Sub

    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        ' For BIGCLASS, Conn1 is closed on every GoVer, unlike the branches below.
        If Para = "BIGCLASS" Then
            ' Closes the recordset before its connection, clears the open flag, then closes this
            ' form before showing EXPALL.
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "SETUNIT" Then
            Rs1.Close()
            ' On LOCAL and AZURE the connection is left open; only the recordset is closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
            ' Para2 values AD, AM, CK, DL, CP and PR each rebuild the button row without closing
            ' Rs1. Any other Para2 leaves the form unchanged.
            If Para2 = "AD" Then
                FormReNew()
            End If

            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                FormReNew()
            End If

            If Para2 = "PR" Then
                FormReNew()
            End If
        End If

        If Para = "FALIST" Then
            If Para2 = "AD" Then
                FormReNew()
            End If

            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                FormReNew()
            End If

            If Para2 = "PR" Then
                FormReNew()
            End If
        End If

        ' ALL works on RsAuto and ConnAuto and resets RsOpAuto, not the Rs1 set.
        If Para = "ALL" Then
            RsAuto.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ConnAuto.Close()
            End If
            RsOpAuto = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "FCTY" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            ' FCTY and SASO also call CloseRsConn after Rs1 and Conn1 have been handled.
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "SASO" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "NTUCSRMK" Then
            ' For NTUCSRMK, only the AM sub-mode returns to the button row.
            If Para2 = "AM" Then
                FormReNew()
            End If
        End If

    End Sub

    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        ' Same shutdown as the SETUNIT path in CmdReturn0, so both return buttons leave the
        ' screen.
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
            If Para2 = "AM" Then
                ' Trim makes a value of only spaces count as unmarked, so it becomes "*". Any
                ' other value is cleared to "". Update writes the change at once.
                If Trim(Rs1.Fields("CHOK").Value) = "" Then
                    Rs1.Fields("CHOK").Value = "*"
                Else
                    Rs1.Fields("CHOK").Value = ""
                End If
                Rs1.Update()
                ' Puts focus back in the edit field after the toggle.
                Text10.Focus()
            End If
        End If

        If Para = "FALIST" Then
            ' Under SELRELIA only RightGrade "1" may toggle the mark. Other grades get no change
            ' and no message.
            If CaseType = "SELRELIA" Then
                If RightGrade = "1" Then
                    If Para2 = "AM" Then
                        ' FALIST keeps its mark in CHKOK, a different field from CSLIST's CHOK.
                        If Trim(Rs1.Fields("CHKOK").Value) = "" Then
                            Rs1.Fields("CHKOK").Value = "*"
                        Else
                            Rs1.Fields("CHKOK").Value = ""
                        End If
                        Rs1.Update()
                        ' Reads the field back after Update so the button caption shows the
                        ' current state: reviewed OK, or not yet reviewed.
                        If Rs1.Fields("CHKOK").Value = "*" Then
                            CmdReturn1.Text = "該筆資料已審查 OK !!  可點此按紐開放 !!"
                        Else
                            CmdReturn1.Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !!"
                        End If
                        Text141.Focus()
                    End If
                End If
            Else
                ' Outside SELRELIA any grade can toggle the mark, and the caption is not updated.
                If Para2 = "AM" Then
                    If Trim(Rs1.Fields("CHKOK").Value) = "" Then
                        Rs1.Fields("CHKOK").Value = "*"
                    Else
                        Rs1.Fields("CHKOK").Value = ""
                    End If
                    Rs1.Update()
                    Text141.Focus()
                End If
            End If

        End If
    End Sub

End Class
