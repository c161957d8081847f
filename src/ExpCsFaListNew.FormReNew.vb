' Lays out the same form differently for each value of the shared Para string, and lets its return
' button either leave the form or redraw it. FormReNew hides every control, sizes the form to 9600
' by 7200 units times the ScrRate/ScrRate2 scale factors, then shows and captions only the buttons
' and labels the current Para needs. For FALIST and CSLIST in tutorial mode it also moves the
' mouse pointer onto the first button and stops Timer1. CmdReturn0_Click either closes the open
' recordset and connection, resets the matching open flag, closes the form and shows EXPALL, or,
' in list modes, calls FormReNew again to rebuild the layout.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs ControlHide first so that only controls made visible below remain shown. Each Para
    ''' block is independent, so an unmatched Para gets only the font and form size.
    ''' </summary>
    Public Sub FormReNew()
        Call ControlHide()
        ' The font size scales with FontRate; the same 9 × FontRate size is reused for every
        ' button below.
        Me.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' Both offsets are multiplied by zero, so the form is placed at the origin, and Me.Left
        ' added to button positions below contributes nothing.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        If Para = "SETUNIT" Then
            ' Seven buttons share the 9600-unit width, each 9600/7 wide; button ii starts at ii ×
            ' 9600/7, so ii = 3 starts at about 4114 units before scaling. Controls are found by
            ' name, so they must be named Cmd00 to Cmd06 exactly, or the lookup yields Nothing and
            ' the property set throws.
            For ii As Integer = 0 To 6
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 7
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 7
            Next
            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            ' Cmd03 to Cmd05 stay visible with blank captions, leaving gaps between the edit
            ' buttons and the exit button.
            Cmd03.Text = ""
            Cmd04.Text = ""
            Cmd05.Text = ""
            Cmd06.Text = "結    束"
        End If
        If Para = "FALIST" Or Para = "CSLIST" Then
            If Para = "FALIST" Then HelpCode = "ExpCsFaListNew_Load_FALIST"
            If Para = "CSLIST" Then HelpCode = "ExpCsFaListNew_Load_CSLIST"
            ' Both are cleared so the hint checks below see only values set during this call; when
            ' GoVer is LOCAL or AZURE, or TutorStatus is neither Y nor X, ChKA000Title is skipped
            ' and none of those hints can show.
            FaA000 = ""
            CsA000 = ""
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If TutorStatus = "Y" Or TutorStatus = "X" Then Call ChKA000Title()
            End If
            ' Six buttons at 9600/6 = 1600 units each, so ii = 2 starts at 3200 units before
            ' scaling.
            For ii As Integer = 0 To 5
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 6
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 6
            Next
            ' HelpCode was assigned just above from Para, so this test holds whenever Para is
            ' FALIST; the CSLIST block works the same way.
            If Para = "FALIST" And HelpCode = "ExpCsFaListNew_Load_FALIST" Then
                CmdHelp.Visible = True
                CmdHelp.Top = ScrRate * 6400
                CmdHelp.Left = Cmd00.Left
                CmdHelp.Height = ScrRate * 400
                ' Three button widths (4800 units) starting under Cmd00, placed at 6400 near the
                ' bottom of the 7200-unit form.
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
            ' Hints appear under Cmd00 only when NETORSIN is BIG and TutorStatus is Y. FALIST
            ' codes N and P give the one-line text, G and H the two-line one; CSLIST has only code
            ' N.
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
                ' Chr(13) + Chr(10) inserts a carriage return and line feed, splitting the hint
                ' over two lines.
                Lblcsfa01.Text = "↑操作提示；" & Chr(13) + Chr(10) & "1.於「新增資料」按左鍵繼續"
            End If
            If FaA000 = "H" And NETORSIN = "BIG" And TutorStatus = "Y" And Para = "FALIST" Then
                Lblcsfa01.Visible = True
                Lblcsfa01.Top = Cmd00.Top + Cmd00.Height
                Lblcsfa01.Left = Cmd00.Left
                Lblcsfa01.Text = "↑操作提示；" & Chr(13) + Chr(10) & "1.於「新增資料」按左鍵繼續"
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
            ' This runs after the hint blocks and also for TutorStatus X, so its label text
            ' replaces any hint set above.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                If Para = "CSLIST" Or Para = "FALIST" Then
                    Cmd00.Cursor = Cursors.Hand
                    ' The point is 50 and 10 units inside Cmd00 in client coordinates;
                    ' PointToScreen converts it to screen pixels.
                    pt01 = New Point(Cmd00.Left + 50, Cmd00.Top + 10)
                    pts1 = PointToScreen(pt01)
                    Screen1 = Screen.GetBounds(pts1)
                    ' mouse_event with absolute coordinates expects 0 to 65535 across the screen;
                    ' X = 960 on a 1920-wide screen gives 32767.5, which CInt rounds to the even
                    ' value 32768.
                    x1 = CInt(pts1.X * 65535 / Screen1.Width)
                    y1 = CInt(pts1.Y * 65535 / Screen1.Height)
                    ' &H8001 combines the Win32 MOUSEEVENTF_ABSOLUTE and MOUSEEVENTF_MOVE flags,
                    ' so the pointer moves without clicking.
                    Call mouse_event(&H8001, x1, y1, 0, 0)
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
        If Para = "FCTY" Then
            For ii As Integer = 0 To 5
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 6
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 6
            Next
            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"
        End If
        ' These three modes leave Cmd00 blank, so the first slot offers no add caption.
        If Para = "ALL" Or Para = "CSTM" Or Para = "CNTY" Then
            For ii As Integer = 0 To 5
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 6
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 6
            Next
            Cmd00.Text = ""
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"
        End If
        If Para = "SASO" Then
            For ii As Integer = 0 To 5
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 6
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 6
            Next
            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "資料印表"
            Cmd05.Text = "結    束"

            ' Six explanation labels are stacked 300 units apart from 1000, so LblExp5 starts at
            ' 2500 and ends at 2800 before scaling, below the button row that ends at 400.
            For ii As Integer = 0 To 5
                Me.Controls("LblExp" & CStr(ii)).Visible = True
                Me.Controls("LblExp" & CStr(ii)).Top = ScrRate * 1000 + ScrRate * 300 * ii
                Me.Controls("LblExp" & CStr(ii)).Left = Me.Left + ScrRate2 * 100
                Me.Controls("LblExp" & CStr(ii)).Width = ScrRate2 * 9400
                Me.Controls("LblExp" & CStr(ii)).Height = ScrRate * 300
            Next
            LblExp0.Text = "建立 SASO 基本資料的目地, 就是在建立 SASO 裝箱簞時將 相關 SASO 編號的 SASO 品名轉入 PACKING LIST"
            LblExp1.Text = "及 INVOICE. 妳在打 P/I 時只輸入了 SASO 編號 ! 並沒有輸入SASO 品名 ! "
            LblExp2.Text = "SASO 作業的 流程是 在 P/I 中輸入 SASO 編號 [這些 SASO 編號在SASO基本資料中一定要有] 在 P/I 輸入的"
            LblExp3.Text = "會存到工廠的相關編號 [公司編號], 在 [裝箱單輸 SASO 編號] 的程序中 會從 P/I 中帶入 SASO 編號, 修改"
            LblExp4.Text = "後的 SASO 編號又會修改 P/I 中的 SASO 編號 !  修改完成後去 產生 SASO 裝箱單 ! 最後再從 "
            LblExp5.Text = "[裝箱單資料修改] 程序中 去印 SASO 裝箱單及 SASO INVOICE !"
        End If
        ' Only the modify and exit buttons get captions here; the other four are shown blank.
        If Para = "NTUCSRMK" Then
            For ii As Integer = 0 To 5
                Me.Controls("Cmd0" & CStr(ii)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd0" & CStr(ii)).Visible = True
                Me.Controls("Cmd0" & CStr(ii)).Top = ScrRate * 0
                Me.Controls("Cmd0" & CStr(ii)).Left = Me.Left + ScrRate2 * ii * 9600 / 6
                Me.Controls("Cmd0" & CStr(ii)).Height = ScrRate * 400
                Me.Controls("Cmd0" & CStr(ii)).Width = ScrRate2 * 9600 / 6
            Next
            Cmd00.Text = ""
            Cmd01.Text = "修改資料"
            Cmd02.Text = ""
            Cmd03.Text = ""
            Cmd04.Text = ""
            Cmd05.Text = "結    束"
        End If
    End Sub
    ''' <summary>
    ''' Modes that own a recordset close it and leave for EXPALL; list modes stay on the form and
    ''' only rebuild the layout.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        If Para = "BIGCLASS" Then
            ' The recordset is closed before its connection; BIGCLASS closes Conn1 whatever GoVer
            ' is.
            Rs1.Close()
            Conn1.Close()
            ' Setting RsOp1 to "N" marks Rs1 as closed in the shared state.
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If
        If Para = "SETUNIT" Then
            Rs1.Close()
            ' When GoVer is LOCAL or AZURE, Conn1 is left open while Rs1 is still closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If
        If Para = "CSLIST" Then
            ' AD, AM, CK, DL, CP and PR all lead to the same redraw; any other Para2 leaves the
            ' form unchanged.
            If Para2 = "AD" Then FormReNew()
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then FormReNew()
            If Para2 = "PR" Then FormReNew()
        End If
        If Para = "FALIST" Then
            If Para2 = "AD" Then FormReNew()
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then FormReNew()
            If Para2 = "PR" Then FormReNew()

        End If
        If Para = "ALL" Then
            ' ALL uses the RsAuto/ConnAuto pair and the RsOpAuto flag instead of Rs1/Conn1.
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
            ' FCTY and SASO also call CloseRsConn after closing Rs1 and Conn1 themselves.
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
            ' In NTUCSRMK mode only Para2 = "AM" redraws; the button does nothing otherwise.
            If Para2 = "AM" Then FormReNew()

        End If
    End Sub
End Class
