' Runs three steps of a guided editing screen: confirming a currency change typed into Text710
' (Cmd22), applying the chosen conversion (Cmd24), and opening the packing-measure choice (Cmd21).
' Cmd22 looks up the typed currency in ProSinMdl01.Rs100. If the currency is unchanged or not
' found, it restores the field grid at once. If it is found, it loads both rates and shows an
' option frame, and Cmd24 then applies the choice and does the same restore. Tutor mode means
' TutorStatus "Y" or "X" together with Para "ODAD" or "QTAD". In that mode each step swaps in the
' Text8xx boxes, moves the real mouse pointer onto the next button, and restarts Timer1 with
' ExpBrarorexA.FlashObj2 naming that button. These handlers share the currency fields on
' ExpTableStru and the pointer and flash fields on ExpBrarorexA.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cmd20 and Cmd22 are hidden first. The unchanged and not-found paths show Cmd20 again, but
    ''' the found path leaves it hidden until Cmd24_Click runs its own restore.
    ''' </summary>
    Private Sub Cmd22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd22.Click
        Cmd20.ForeColor = System.Drawing.Color.Blue
        Cmd22.ForeColor = System.Drawing.SystemColors.ControlText
        Cmd20.Visible = False
        Cmd22.Visible = False

        '要換別之前要先與要換新的別相同
        If Text710.Text = ExpTableStru.PiQtMfaDlr Then
            ' The new code equals the stored one, so no rate lookup is made and the screen goes
            ' straight back to the field grid.
            MsgBox("你沒變更幣別")
            Label20.Visible = False
            Text710.Visible = False
            Cmd20.Visible = True
            ' Control names are built by concatenation, so X1 = 22 gives "Text122" and "Label122",
            ' up to "Text143". Me.Controls only searches direct children of the form, so each of
            ' these names must exist there or the Visible assignment fails.
            For X1 As Integer = 22 To 43
                Me.Controls("Text1" & X1).Visible = True
                Me.Controls("Label1" & X1).Visible = True

                ' In tutor mode, rows 22 to 39 show Text822 to Text839 in place of Text122 to
                ' Text139, while rows 40 to 43 keep their Text1xx box. Timer1 is switched off on
                ' every pass, which stops any earlier flashing before it is restarted below.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                        If X1 <= 39 Then
                            Me.Controls("Text1" & X1).Visible = False
                            Me.Controls("Text8" & X1).Visible = True
                        End If
                        Me.Timer1.Enabled = False
                    End If
                End If
            Next
            ' LblExp17 is the shared explanation label that the found branch and Cmd21_Click fill
            ' and show, so it is hidden whenever the grid comes back.
            LblExp17.Visible = False

            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                    ' Cmd20 is disabled so the tutorial can only continue through Cmd21, which is
                    ' highlighted in red.
                    Cmd20.Enabled = False
                    Cmd21.ForeColor = System.Drawing.Color.Red

                    ' Resets the colour of Text822 to Text831 only, not the whole Text822 to
                    ' Text839 range shown above.
                    For T1 As Integer = 22 To 31
                        Me.Controls("Text8" & T1).ForeColor = System.Drawing.SystemColors.WindowText
                    Next T1
                    '再將及下一步設定好
                    Text832.ForeColor = Color.Red
                    Text833.ForeColor = Color.Red

                    Text832.Text = "接下來請你將滑鼠移到[要修改材積請點此按鈕]"
                    Text833.Text = "或點 1或2 下粉紅色按紐"

                    ' Records tutorial step "T5" in the shared ProSinMdl01 field.
                    ProSinMdl01.StepTrn = "T5"

                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text833.Top + Text833.Height
                    ' Puts CmdNextStep under Text833 with the same right edge. For example,
                    ' Text833 at Left 100 and Width 3000 with ScrRate2 = 1 gives Left 1100 and
                    ' Width 2000, so both end at 3100.
                    CmdNextStep.Left = Text833.Left + Text833.Width - (2000 * ProSinMdl01.ScrRate2)
                    CmdNextStep.Height = 300 * ProSinMdl01.ScrRate
                    CmdNextStep.Width = 2000 * ProSinMdl01.ScrRate2
                    '啟動滑鼠打算點下
                    ExpBrarorexA.pt01 = New Point(Cmd21.Left + 20, Cmd21.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ' VirtualScreen spans all monitors. Its Left and Top can be negative, so they
                    ' are subtracted before scaling.
                    ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                    ' Absolute mouse_event coordinates run 0 to 65535 across the virtual desktop. For
                    ' example, X = 960 on a single 1920-wide screen gives 960 × 65535 / 1920 ≈ 32767.
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height

                    ' &HC001 is MOVE with ABSOLUTE and VIRTUALDESK: the pointer is moved but not clicked.
                    ExpBrarorexA.mouse_event(&HC001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                    ' The pointer move, FlashObj2, TextFlash = "0" and FlashSec = 20 are all set
                    ' before Timer1 starts, so the tick handler sees the new target from its first
                    ' tick at 200 ms.
                    ExpBrarorexA.FlashObj2 = "CMD21"

                    Me.TextFlash.Text = "0"
                    ExpBrarorexA.FlashSec = 20
                    Timer1.Interval = 200
                    Timer1.Enabled = True
                    Timer1.Start()
                Else
                    ' Outside the ODAD and QTAD modes, focus goes to Text10. When TutorStatus is
                    ' neither "Y" nor "X", this branch sets no focus at all.
                    Text10.Focus()
                End If
            End If
        Else
            '找尋是否為系統提供的幣別
            ProSinMdl01.Rs100.Requery()
            ProSinMdl01.Rs100.Index = "DLR"
            ProSinMdl01.Rs100.Seek(Trim(Text710.Text))
            If Not ProSinMdl01.Rs100.EOF Then

                ' Text713 receives the RATE of the newly typed currency.
                Text713.Text = ProSinMdl01.Rs100.Fields("RATE").Value

                ' A second lookup fetches the RATE of the current currency into Text714. If that
                ' code is not found, Text714 keeps whatever it held before.
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Index = "DLR"
                ProSinMdl01.Rs100.Seek(ExpTableStru.PiQtMfaDlr)
                If Not ProSinMdl01.Rs100.EOF Then
                    Text714.Text = ProSinMdl01.Rs100.Fields("RATE").Value
                End If

                FrameItemType.Visible = True
                FrameItemType.Top = Text710.Top + (500 * ProSinMdl01.ScrRate)
                FrameItemType.Text = ""

                FrameItemType.Left = 5200 * ProSinMdl01.ScrRate2
                FrameItemType.Height = 1500 * ProSinMdl01.ScrRate
                FrameItemType.Width = 3800 * ProSinMdl01.ScrRate2

                ' Stacks OptItem0 to OptItem2 inside the frame. With ScrRate = 1 their tops are
                ' 300, 600 and 900, which fits within the frame height of 1500.
                For X1 As Integer = 0 To 2
                    Me.FrameItemType.Controls("OptItem" & X1).Visible = True
                    Me.FrameItemType.Controls("OptItem" & X1).Top = (300 * ProSinMdl01.ScrRate) + (300 * ProSinMdl01.ScrRate * X1)
                    Me.FrameItemType.Controls("OptItem" & X1).Left = 100 * ProSinMdl01.ScrRate2
                    Me.FrameItemType.Controls("OptItem" & X1).Height = 300 * ProSinMdl01.ScrRate
                    Me.FrameItemType.Controls("OptItem" & X1).Width = 3500 * ProSinMdl01.ScrRate2
                Next X1

                OptItem0.Text = "1. 只改幣別, 不用換算 !!!"
                ' The caption shows the actual multiplier (Text714) and divisor (Text713) that
                ' Cmd24_Click uses for option 2.
                OptItem1.Text = "2. 將此成本乘[*]以 " & Text714.Text & " 再除以[/] " & Text713.Text
                OptItem2.Text = "3. 不做任何轉換動作 !! "

                Cmd24.Visible = True
                ' The default choice is option 3 in tutor mode, so the walkthrough converts
                ' nothing, and option 1 otherwise.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                        OptItem2.Checked = True
                        Cmd24.ForeColor = System.Drawing.Color.Red
                    Else
                        OptItem0.Checked = True
                    End If
                Else
                    OptItem0.Checked = True
                End If
                ' Cmd24 sits directly under the frame with the same left edge and width.
                Cmd24.Top = FrameItemType.Top + FrameItemType.Height
                Cmd24.Width = FrameItemType.Width
                Cmd24.Height = 400 * ProSinMdl01.ScrRate
                Cmd24.Left = FrameItemType.Left
                Cmd24.Text = "選好後點此按紐"
                '先用 LblExp17
                LblExp17.Visible = True
                LblExp17.BorderStyle = BorderStyle.FixedSingle
                LblExp17.BackColor = Color.White
                LblExp17.ForeColor = Color.Blue
                LblExp17.Top = Cmd24.Top + Cmd24.Height + (100 * ProSinMdl01.ScrRate)
                LblExp17.Left = 4800 * ProSinMdl01.ScrRate2
                LblExp17.Height = 1000 * ProSinMdl01.ScrRate
                LblExp17.Width = 4500 * ProSinMdl01.ScrRate2
                LblExp17.Text = "一張訂單會有不同的供應廠商[工廠], 這些工廠間可能報給你的" & vbCrLf &
                    "價錢可能不是依照本地的貨幣, 有的是 NT$, 有的是 US$, RMB " & vbCrLf &
                    "...等.  " & vbCrLf &
                    "這樣就牽涉到報價貨幣與本地貨幣的兌換率了. 本系統設有多幣" & vbCrLf &
                    "別的系統, 如果你外銷有向國外工廠買產品, 就會經常要去調整" & vbCrLf &
                    "匯率了. 本系統會依據你設定的貨幣跟匯率轉換. 這樣利潤分析" & vbCrLf &
                    "才會準確. 後續的統計也才有所依據 !"

                ' Tutor mode points the mouse at Cmd24, 20 and 10 pixels into it, and flashes it
                ' in the same way as Cmd21 above.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                        ExpBrarorexA.pt01 = New Point(Cmd24.Left + 20, Cmd24.Top + 10)
                        ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                        ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                        ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width
                        ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height

                        ExpBrarorexA.mouse_event(&HC001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                        ExpBrarorexA.FlashObj2 = "CMD24"

                        Me.TextFlash.Text = "0"
                        ExpBrarorexA.FlashSec = 20
                        Timer1.Interval = 200
                        Timer1.Enabled = True
                        Timer1.Start()
                    End If
                End If
            Else
                '沒設定則不讓他做
                MsgBox("你還沒有設定這個幣別的兌換率 !!  請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定好再來做 !!!")

                Label20.Visible = False
                Text710.Visible = False
                Cmd20.Visible = True
                For X1 As Integer = 22 To 43
                    Me.Controls("Text1" & X1).Visible = True
                    Me.Controls("Label1" & X1).Visible = True

                    If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                            If X1 <= 39 Then
                                Me.Controls("Text1" & X1).Visible = False
                                Me.Controls("Text8" & X1).Visible = True
                            End If
                            Me.Timer1.Enabled = False
                        End If
                    End If
                Next
                LblExp17.Visible = False
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                        Cmd20.Enabled = False
                        Cmd21.ForeColor = System.Drawing.Color.Red

                        For T1 As Integer = 22 To 31
                            Me.Controls("Text8" & T1).ForeColor = System.Drawing.SystemColors.WindowText
                        Next T1
                        '再將及下一步設定好
                        Text832.ForeColor = Color.Red
                        Text833.ForeColor = Color.Red

                        Text832.Text = "接下來請你將滑鼠移到[要修改材積請點此按鈕]"
                        Text833.Text = "或點 1或2 下粉紅色按紐"

                        ProSinMdl01.StepTrn = "T5"

                        CmdNextStep.Visible = True
                        CmdNextStep.Top = Text833.Top + Text833.Height
                        CmdNextStep.Left = Text833.Left + Text833.Width - (2000 * ProSinMdl01.ScrRate2)
                        CmdNextStep.Height = 300 * ProSinMdl01.ScrRate
                        CmdNextStep.Width = 2000 * ProSinMdl01.ScrRate2
                        '啟動滑鼠打算點下
                        ExpBrarorexA.pt01 = New Point(Cmd21.Left + 20, Cmd21.Top + 10)
                        ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                        ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                        ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width
                        ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height

                        ExpBrarorexA.mouse_event(&HC001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                        ExpBrarorexA.FlashObj2 = "CMD21"

                        Me.TextFlash.Text = "0"
                        ExpBrarorexA.FlashSec = 20
                        Timer1.Interval = 200
                        Timer1.Enabled = True
                        Timer1.Start()
                    Else
                        Text10.Focus()
                    End If
                Else
                    ' Unlike the unchanged branch, this path also focuses Text10 when tutor status
                    ' is off.
                    Text10.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the option chosen in FrameItemType, then restores the grid exactly as Cmd22_Click
    ''' does. Options 1 and 2 take the new code from Text710 and the new rate from Text713. Option 3
    ''' leaves ExpTableStru and both cost boxes untouched.
    ''' </summary>
    Private Sub Cmd24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd24.Click
        FrameItemType.Visible = False
        Cmd24.Visible = False
        ' Option 1 changes only the currency code and rate; the costs in Text113/Text114 keep the
        ' numbers as typed. Both options take the new code from Text710.
        If OptItem0.Checked = True Then
            ExpTableStru.PiQtMfaDlr = Text710.Text
            Text183.Text = "幣別" & ExpTableStru.PiQtMfaDlr
            ExpTableStru.PiQtMfaRate = CDbl(Text713.Text)
        End If
        If OptItem1.Checked = True Then
            ExpTableStru.PiQtMfaDlr = Text710.Text
            Text183.Text = "幣別" & ExpTableStru.PiQtMfaDlr
            ' Blank, non-numeric or zero costs are skipped. For example, Text113 = 100 with
            ' Text714 = 1 and Text713 = 30 gives 3.3333…, which "####0.0###" shows as "3.3333",
            ' and a whole result such as 3000 shows as "3000.0".
            If IsNumeric(Text113.Text) Then
                If CDbl(Text113.Text) <> 0 Then
                    Text113.Text = Format(((CDbl(Text113.Text) * CDbl(Text714.Text)) / CDbl(Text713.Text)), "####0.0###")
                End If
            End If
            If IsNumeric(Text114.Text) Then
                If CDbl(Text114.Text) <> 0 Then
                    Text114.Text = Format(((CDbl(Text114.Text) * CDbl(Text714.Text)) / CDbl(Text713.Text)), "####0.0###")
                End If
            End If

            ' The stored rate changes only after both costs have been converted with the Text713
            ' and Text714 values shown in the option caption.
            ExpTableStru.PiQtMfaRate = CDbl(Text713.Text)
        End If
        ' Option 3 has no action, so control falls through to the restore below with nothing
        ' changed.
        If OptItem2.Checked = True Then

        End If

        ' Cmd20 becomes visible again here, which ends the hidden state that the found branch of
        ' Cmd22_Click left in place.
        Label20.Visible = False
        Text710.Visible = False
        Cmd20.Visible = True
        For X1 As Integer = 22 To 43
            Me.Controls("Text1" & X1).Visible = True
            Me.Controls("Label1" & X1).Visible = True

            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                    If X1 <= 39 Then
                        Me.Controls("Text1" & X1).Visible = False
                        Me.Controls("Text8" & X1).Visible = True
                    End If
                    Me.Timer1.Enabled = False
                End If
            End If
        Next
        LblExp17.Visible = False

        ' In tutor mode this continues to step T5 with the pointer on Cmd21, the same as the other
        ' two Cmd22 exits.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                Cmd20.Enabled = False
                Cmd21.ForeColor = System.Drawing.Color.Red

                For T1 As Integer = 22 To 31
                    Me.Controls("Text8" & T1).ForeColor = System.Drawing.SystemColors.WindowText
                Next T1
                '再將及下一步設定好
                Text832.ForeColor = Color.Red
                Text833.ForeColor = Color.Red

                Text832.Text = "接下來請你將滑鼠移到[要修改材積請點此按鈕]"
                Text833.Text = "或點 1或2 下粉紅色按紐"

                ProSinMdl01.StepTrn = "T5"

                CmdNextStep.Visible = True
                CmdNextStep.Top = Text833.Top + Text833.Height
                CmdNextStep.Left = Text833.Left + Text833.Width - (2000 * ProSinMdl01.ScrRate2)
                CmdNextStep.Height = 300 * ProSinMdl01.ScrRate
                CmdNextStep.Width = 2000 * ProSinMdl01.ScrRate2
                '啟動滑鼠打算點下
                ExpBrarorexA.pt01 = New Point(Cmd21.Left + 20, Cmd21.Top + 10)
                ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width
                ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height

                ExpBrarorexA.mouse_event(&HC001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                ExpBrarorexA.FlashObj2 = "CMD21"

                Me.TextFlash.Text = "0"
                ExpBrarorexA.FlashSec = 20
                Timer1.Interval = 200
                Timer1.Enabled = True
                Timer1.Start()
            Else
                Text10.Focus()
            End If
        Else
            Text10.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides the field grid and opens the measure-type step. Label20 asks for 1 (CFT) or 2 (CBM),
    ''' Text711 is prefilled from ExpTableStru.PiQtMFaMea, and Cmd23 confirms. In tutor mode the
    ''' pointer is moved onto Cmd23.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd21.Click
        CmdNextStep.Visible = False
        ' This is the reverse of the restore loop: Text122 to Text143 and Label122 to Label143 are
        ' hidden, as are Text822 to Text839 in tutor mode. Timer1 stops so that Cmd21 no longer
        ' flashes.
        For X1 As Integer = 22 To 43
            Me.Controls("Text1" & X1).Visible = False
            Me.Controls("Label1" & X1).Visible = False
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                    If X1 <= 39 Then
                        Me.Controls("Text8" & X1).Visible = False
                    End If
                    Me.Timer1.Enabled = False
                End If
            End If
        Next
        Label20.Visible = True
        Label20.Top = 1200 * ProSinMdl01.ScrRate
        ' Label20 and Cmd23 add Me.Left, the form's own screen position, to a fixed offset. Their
        ' placement therefore shifts with where the form sits, unlike FrameItemType, which uses
        ' the offset alone.
        Label20.Left = Me.Left + (5200 * ProSinMdl01.ScrRate2)
        Label20.Height = 300 * ProSinMdl01.ScrRate
        Label20.Width = 1500 * ProSinMdl01.ScrRate2
        ' Label20 is reused from the currency step, where it was hidden together with Text710.
        Label20.Text = "要改成那一種 1.CFT 2.CBM"
        Text711.Visible = True
        Text711.Top = Label20.Top
        Text711.Left = Label20.Left + Label20.Width
        Text711.Height = Label20.Height
        Text711.Width = 800 * ProSinMdl01.ScrRate2
        Text711.Text = ExpTableStru.PiQtMFaMea
        Cmd23.Visible = True
        Cmd23.Top = Label20.Top + (600 * ProSinMdl01.ScrRate)
        Cmd23.Left = Me.Left + (5200 * ProSinMdl01.ScrRate2)
        Cmd23.Height = 400 * ProSinMdl01.ScrRate
        Cmd23.Width = 3000 * ProSinMdl01.ScrRate2
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                Cmd23.ForeColor = System.Drawing.Color.Red
            End If
        End If
        ' Cmd23 is red only in tutor mode, but its caption is set in every case.
        Cmd23.Text = "改好材機種類後請點此按紐"
        '先用 LblExp17
        LblExp17.Visible = True
        LblExp17.BorderStyle = BorderStyle.FixedSingle
        LblExp17.BackColor = Color.White
        LblExp17.ForeColor = Color.Blue
        LblExp17.Top = Cmd23.Top + Cmd23.Height + (100 * ProSinMdl01.ScrRate)
        LblExp17.Left = 4800 * ProSinMdl01.ScrRate2
        LblExp17.Height = 1000 * ProSinMdl01.ScrRate
        LblExp17.Width = 4500 * ProSinMdl01.ScrRate2
        LblExp17.Text = "一張訂單會有不同的供應廠商[工廠], 這些工廠間可能報給你的" & vbCrLf &
            "包裝方式可能是 CFT 的, 可能是 CBM 的, 也可能是 長寬高的. " & vbCrLf &
            " " & vbCrLf &
            "請注意: 這裡的材積種類修改只會改這一筆資料的包裝種類. 如果" & vbCrLf &
            "你要改這家工廠的全部, 那就要到 [工廠產品資料輸入] 去設定了." & vbCrLf &
            "本系統會依據你設定的材積種類轉換. 例如你這張 P/I 本來是以" & vbCrLf &
            "CFT 算材積的, 但這筆資料要改成 CBM, 那系統就會將 CBM 乘以" & vbCrLf &
            "35.315 來計算 !"
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                ' The target is 50 pixels into Cmd23 rather than the 20 used for the other
                ' buttons. The same 0 to 65535 scaling then moves the pointer there.
                ExpBrarorexA.pt01 = New Point(Cmd23.Left + 50, Cmd23.Top + 10)
                ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width
                ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height

                ExpBrarorexA.mouse_event(&HC001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

                ' FlashObj2 becomes "CMD23", so the restarted Timer1 works on Cmd23 for this step.
                ExpBrarorexA.FlashObj2 = "CMD23"

                Me.TextFlash.Text = "0"
                ExpBrarorexA.FlashSec = 20
                Timer1.Interval = 200
                Timer1.Enabled = True
                Timer1.Start()
            End If
        End If

    End Sub

End Class
