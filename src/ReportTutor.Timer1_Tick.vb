' Runs timed tutorial animations on the ReportTutor form from a single Timer1 tick handler. Two
' selector strings, FlashObj2 and FlashObj, choose which blocks act on a tick. The TextFlash text
' box holds the shared tick counter, which every block reads, increments and compares against
' FlashSec or a fixed limit of 10 or 20. While the counter is below its limit, a block changes
' colors, cursors, focus, label text or the form caption on chosen counts; once the limit is
' reached, it restores the normal look and stops Timer1. Every FlashObj block then sets TimerClose
' to "Y", and most pass control to a follow-up procedure such as MouseMoveClickProcedure,
' MouseClickProcedure or InputPiQtNoCstm. Code elsewhere must set a selector, put a number below
' the limit in TextFlash and start Timer1 before any of this runs.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each selector test below is a separate If rather than an ElseIf chain, so a FlashObj2 block
    ''' and a FlashObj block can both run on the same tick. When that happens, each one adds to the
    ''' same TextFlash counter, and the counter moves twice per tick. The counter is kept as text
    ''' and converted to a number by Visual Basic's late binding for every comparison and addition.
    ''' TextFlash must therefore always hold a numeric string; an empty or non-numeric value raises
    ''' a conversion error on the first test.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' This is the only block that steps in halves. Starting from "0", the counter reads 0.5,
        ' 1, 1.5, 2 and so on, so a FlashSec of 10 takes twenty ticks before the else branch runs.
        If FlashObj2 = "QTSTAT" Then '跳出主訂單及訂單項目狀態
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 0.5
                ' Only whole-number values from 0 to 6 match these strings, so the button
                ' alternates between highlighted and plain on every tick. From "0", the value 0.5
                ' is plain, 1 is highlighted, 1.5 is plain, and so on up to 6. From 6.5 onward, it
                ' stays plain until FlashSec is reached.
                If TextFlash.Text = "0" Or TextFlash.Text = "1" Or TextFlash.Text = "2" Or TextFlash.Text = "3" Or TextFlash.Text = "4" Or TextFlash.Text = "5" Or TextFlash.Text = "6" Then
                    CmdOdQtSt0.Cursor = Cursors.WaitCursor
                    CmdOdQtSt0.ForeColor = Color.Cyan
                    CmdOdQtSt0.BackColor = Color.Red
                Else
                    CmdOdQtSt0.Cursor = Cursors.Hand
                    CmdOdQtSt0.ForeColor = Color.Red
                    CmdOdQtSt0.BackColor = SystemColors.Control
                End If
            Else
                ' Once the limit is reached, the same plain look as the else branch above is
                ' written again. The button therefore never stays in its cyan-on-red state after
                ' the timer stops.
                CmdOdQtSt0.Cursor = Cursors.Hand
                CmdOdQtSt0.ForeColor = Color.Red
                CmdOdQtSt0.BackColor = SystemColors.Control
                ' Setting Enabled to False and calling Stop both leave Timer1 off, so no further
                ' ticks arrive. None of the FlashObj2 blocks sets TimerClose or calls a follow-up
                ' procedure.
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If

        ' The counter moves in whole steps here. Starting from "0", count 1 is plain, 2 is cyan, 3
        ' is plain, 4 is cyan, 5 is plain and 6 is cyan. From 7 until FlashSec, the button stays
        ' red with a hand cursor.
        If FlashObj2 = "ODSTAT-1" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    CmdOdQtSt1.Cursor = Cursors.WaitCursor
                    CmdOdQtSt1.ForeColor = Color.Cyan
                Else
                    CmdOdQtSt1.Cursor = Cursors.Hand
                    CmdOdQtSt1.ForeColor = Color.Red
                End If
            Else
                ' Renaming the selector to "ODSTAT" means this block's test no longer matches. A
                ' later restart of Timer1 will not replay this flash unless FlashObj2 is set back
                ' to "ODSTAT-1".
                FlashObj2 = "ODSTAT"
                CmdOdQtSt1.Cursor = Cursors.Hand
                CmdOdQtSt1.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If

        End If

        ' The same even-count flash is applied to Cmd20. This is the only FlashObj2 block that
        ' leaves state behind for other steps when it finishes.
        If FlashObj2 = "CMD20" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd20.Cursor = Cursors.WaitCursor
                    Cmd20.ForeColor = Color.Cyan
                Else
                    Cmd20.Cursor = Cursors.Hand
                    Cmd20.ForeColor = Color.Red
                End If
            Else
                Cmd20.Cursor = Cursors.Hand
                Cmd20.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
                ' StepTrn and FlashObj are set only after Timer1 has been stopped. The new
                ' FlashObj value takes effect on the next run of the timer, not on the tick in
                ' progress.
                StepTrn = "T4"
                FlashObj = "LodQtTextAdd"

            End If
        End If
        ' The same even-count flash is applied to Cmd22. It ends by restoring red text and a hand
        ' cursor, with no follow-up call.
        If FlashObj2 = "CMD22" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd22.Cursor = Cursors.WaitCursor
                    Cmd22.ForeColor = Color.Cyan
                Else
                    Cmd22.Cursor = Cursors.Hand
                    Cmd22.ForeColor = Color.Red
                End If
            Else
                Cmd22.Cursor = Cursors.Hand
                Cmd22.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If
        ' The same even-count flash is applied to Cmd24. It ends with the normal look and a
        ' stopped timer.
        If FlashObj2 = "CMD24" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd24.Cursor = Cursors.WaitCursor
                    Cmd24.ForeColor = Color.Cyan
                Else
                    Cmd24.Cursor = Cursors.Hand
                    Cmd24.ForeColor = Color.Red
                End If
            Else
                Cmd24.Cursor = Cursors.Hand
                Cmd24.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If

        ' The same even-count flash is applied to Cmd21. The end state matches the other
        ' command-button blocks.
        If FlashObj2 = "CMD21" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd21.Cursor = Cursors.WaitCursor
                    Cmd21.ForeColor = Color.Cyan
                Else
                    Cmd21.Cursor = Cursors.Hand
                    Cmd21.ForeColor = Color.Red
                End If
            Else
                Cmd21.Cursor = Cursors.Hand
                Cmd21.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If

        ' This text box uses the default cursor rather than a hand cursor, and only the strings
        ' "0" and "2" highlight it. Counting up from "0", that is only count 2; every other count
        ' shows red.
        If FlashObj2 = "TEXT110" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Then
                    Text110.Cursor = Cursors.WaitCursor
                    Text110.ForeColor = Color.Cyan
                Else
                    Text110.Cursor = Cursors.Default
                    Text110.ForeColor = Color.Red
                End If
            Else
                Text110.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()

                T1 = 10
                ' Text110's Left and Top are measured from its parent. The form's PointToScreen
                ' treats them as form client coordinates, so the point lands 10 pixels inside the
                ' box's top-left corner when the form itself is the parent.
                pt01 = New Point(Text110.Left + 10, Text110.Top + 10)
                ' This converts the client-area point into desktop coordinates, which the
                ' normalization below needs.
                pts1 = PointToScreen(pt01)
                ' VirtualScreen spans every monitor, and its Left and Top can be negative when a
                ' monitor sits left of or above the primary one. That is why they are subtracted
                ' before scaling.
                Screen1 = SystemInformation.VirtualScreen
                ' Scales the screen point onto 0 to 65535 across the width and height of the
                ' virtual desktop. On a single 1920 x 1080 screen, point (960, 540) gives x1 = 960 *
                ' 65535 / 1920 = 32767.5, and y1 = 540 * 65535 / 1080 = 32767.5.
                x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
                y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height
                ' The normalized pair is passed to mouse_event before F1 is queued, so the key
                ' press follows the pointer action at Text110.
                mouse_event(49159, x1, y1, 0, 0)
                ' SendKeys.Send queues F1 to the active application and returns without waiting
                ' for it to be handled.
                SendKeys.Send("{F1}")
            End If
        End If
        If FlashObj2 = "CMD23" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd23.Cursor = Cursors.WaitCursor
                    Cmd23.ForeColor = Color.Cyan
                Else
                    Cmd23.Cursor = Cursors.Hand
                    Cmd23.ForeColor = Color.Red
                End If
            Else
                Cmd23.Cursor = Cursors.Hand
                Cmd23.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If

        If FlashObj2 = "CMD25" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    Cmd25.Cursor = Cursors.WaitCursor
                    Cmd25.ForeColor = Color.Cyan
                Else
                    Cmd25.Cursor = Cursors.Hand
                    Cmd25.ForeColor = Color.Red
                End If
            Else
                Cmd25.Cursor = Cursors.Hand
                Cmd25.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If

        If FlashObj2 = "CHKTODES" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Or TextFlash.Text = "4" Or TextFlash.Text = "6" Then
                    ChkToDes.Cursor = Cursors.WaitCursor
                    ChkToDes.ForeColor = Color.Cyan
                Else
                    ChkToDes.Cursor = Cursors.Hand
                    ChkToDes.ForeColor = Color.Red
                End If
            Else
                ChkToDes.Cursor = Cursors.Hand
                ChkToDes.ForeColor = Color.Red
                Timer1.Enabled = False
                Timer1.Stop()
            End If
        End If


        ' On odd counts (1, 3, 5), CmdReturn5 turns red and the caption is cleared. On every other
        ' count, it turns blue and the caption shows the time left, so the countdown line blinks.
        ' Both branches rewrite the button text with FlashSec and the current count.
        If FlashObj = "startOLD" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    CmdReturn5.ForeColor = Color.Red
                    CmdReturn5.Text = "此程序將於" & FlashSec & " 秒之後啟動 ! 你也可以點此直接進到下一步 !  " & CInt(TextFlash.Text) & " 秒"
                    Text = ""
                Else
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    CmdReturn5.ForeColor = Color.Blue
                    CmdReturn5.Text = "此程序將於 " & FlashSec & " 秒之後啟動 ! 你也可以點此直接進到下一步 !  " & CInt(TextFlash.Text) & " 秒"
                    ' The form's own caption carries the countdown. For example, with FlashSec =
                    ' 10 at count 4, it reads 10 - 4 = 6 seconds.
                    Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !!! "
                End If
            Else
                Text = ""
                LblExp20.ForeColor = Color.Blue
                LblExp20.Text = LblExp20.Text
                CmdReturn5.ForeColor = Color.Red
                CmdReturn5.Text = CmdReturn5.Text
                ' The timer is stopped and TimerClose set before CopyPicture and ChkFaCstmlist
                ' run. This keeps further ticks from replaying this block while those calls do
                ' their work.
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                CopyPicture()
                ChkFaCstmlist()
            End If
        End If
        '========================================================================================
        If FlashObj = "InputPiQtNoCstmOLD" Then
            ' Focus alternates between Text30 and Text31. Counting up from "0", only count 2 gives
            ' focus to Text30; every other count gives it to Text31 and writes the countdown
            ' caption. The existing notes explain that PageDown can then move on.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Text = ""
                    Text30.Focus() ' 直接點 PageDown 可以跳到下一屏畫面

                Else
                    Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 ! 也可以點 [請按 PageDown 鍵 或點此按紐] 直接到下一畫面 !!"
                    LblExp20.ForeColor = Color.LimeGreen
                    LblExp20.Text = LblExp20.Text
                    Text31.Focus() ' 直接點 PageDown 可以跳到下一屏畫面
                End If

                '======================================================================================================
                If ExpTableStru.PIQT = "PI" Then
                    ' In PI mode, the label pairs light up in stages by count. Counts 16–25 mark
                    ' LblExp0–1 red, 26–45 mark LblExp2–5, 46–55 mark LblExp6–7 and 56–65 mark
                    ' LblExp8–9. Each stage turns the earlier labels back to blue. Counts 1–15
                    ' leave all the labels unchanged.
                    If TextFlash.Text > 15 And TextFlash.Text <= 25 Then
                        LblExp0.ForeColor = Color.Red
                        LblExp1.ForeColor = Color.Red
                    End If
                    If TextFlash.Text > 25 And TextFlash.Text <= 45 Then
                        LblExp0.ForeColor = Color.Blue
                        LblExp1.ForeColor = Color.Blue
                        LblExp2.ForeColor = Color.Red
                        LblExp3.ForeColor = Color.Red
                        LblExp4.ForeColor = Color.Red
                        LblExp5.ForeColor = Color.Red
                    End If
                    If TextFlash.Text > 45 And TextFlash.Text <= 55 Then
                        LblExp0.ForeColor = Color.Blue
                        LblExp1.ForeColor = Color.Blue
                        LblExp2.ForeColor = Color.Blue
                        LblExp3.ForeColor = Color.Blue
                        LblExp4.ForeColor = Color.Blue
                        LblExp5.ForeColor = Color.Blue
                        LblExp6.ForeColor = Color.Red
                        LblExp7.ForeColor = Color.Red
                    End If
                    If TextFlash.Text > 55 And TextFlash.Text <= 65 Then
                        LblExp0.ForeColor = Color.Blue
                        LblExp1.ForeColor = Color.Blue
                        LblExp2.ForeColor = Color.Blue
                        LblExp3.ForeColor = Color.Blue
                        LblExp4.ForeColor = Color.Blue
                        LblExp5.ForeColor = Color.Blue
                        LblExp6.ForeColor = Color.Blue
                        LblExp7.ForeColor = Color.Blue
                        LblExp8.ForeColor = Color.Red
                        LblExp9.ForeColor = Color.Red
                    End If
                    ' Past 65, the highlight returns to LblExp2–5 while every other label is blue.
                    ' This state holds until the counter reaches FlashSec.
                    If TextFlash.Text > 65 Then
                        LblExp0.ForeColor = Color.Blue
                        LblExp1.ForeColor = Color.Blue
                        LblExp2.ForeColor = Color.Red
                        LblExp3.ForeColor = Color.Red
                        LblExp4.ForeColor = Color.Red
                        LblExp5.ForeColor = Color.Red
                        LblExp6.ForeColor = Color.Blue
                        LblExp7.ForeColor = Color.Blue
                        LblExp8.ForeColor = Color.Blue
                        LblExp9.ForeColor = Color.Blue
                    End If

                End If

            Else
                ' All ten labels are set blue on the last tick, so none stays red after the
                ' tutorial step ends. This happens whether or not PI mode was used.
                LblExp0.ForeColor = Color.Blue
                LblExp1.ForeColor = Color.Blue
                LblExp2.ForeColor = Color.Blue
                LblExp3.ForeColor = Color.Blue
                LblExp4.ForeColor = Color.Blue
                LblExp5.ForeColor = Color.Blue
                LblExp6.ForeColor = Color.Blue
                LblExp7.ForeColor = Color.Blue
                LblExp8.ForeColor = Color.Blue
                LblExp9.ForeColor = Color.Blue

                Text = ""
                LblExp20.ForeColor = Color.LimeGreen
                LblExp20.Text = LblExp20.Text
                Text = ""
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' MouseClickString is given this block's step name before MouseMoveClickProcedure
                ' runs. The other FlashObj blocks that call it follow the same order, each with
                ' its own name.
                MouseClickString = "InputPiQtNoCstm"
                MouseMoveClickProcedure()

            End If
        End If
        '-======================================================================================


        If FlashObj = "PiQtRcinputOLD" Then
            ' The counter is raised once per tick here, before either of the ProSinMdl01.Para
            ' branches runs. Both branches therefore test the already incremented value.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                ' In ODAD mode, the LblExp20 explanation box is placed relative to Label36 and
                ' Label39, with ScrRate scaling vertical sizes and ScrRate2 scaling horizontal
                ' ones.
                If ProSinMdl01.Para = "ODAD" Then
                    LblExp20.Visible = True
                    LblExp20.BackColor = Color.White
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    ' With ScrRate and ScrRate2 both 0.1, for example, the box sits 5 pixels below
                    ' Label36 and 10 pixels right of Label39, and is 300 wide by 100 high. These
                    ' lines run every tick, so the layout is reapplied throughout the step.
                    LblExp20.Top = Label36.Top + ScrRate * 50
                    LblExp20.Left = Label39.Left + ScrRate2 * 100
                    LblExp20.Height = ScrRate * 1000
                    LblExp20.Width = ScrRate2 * 3000
                    ' The explanation grows in three stages. Counts up to 5 show point 1, counts
                    ' 6–10 add point 2, and counts above 10 add point 3. Each stage replaces the
                    ' whole text rather than appending to it.
                    If TextFlash.Text <= 5 Then
                        LblExp20.Text = "1. 左邊這些 [紅色字] 的欄位就是從 [客戶名錄擋] 調出來的基本資料 !! 所以在你輸入 " &
                              "P/I 以前," & vbCrLf & "   最好先將客戶的基本資料輸入到客戶名錄中. "
                    End If
                    If TextFlash.Text > 5 And TextFlash.Text <= 10 Then
                        LblExp20.Text = "1. 左邊這些 [紅色字] 的欄位就是從 [客戶名錄擋] 調出來的基本資料 !! 所以在你輸入 P/I 以前," &
                                       vbCrLf & "   最好先將客戶的基本資料輸入到客戶名錄中. " & vbCrLf & vbCrLf &
                        "2. [客戶電腦名][國家電腦名]及[兩個匯率]是必要項目, 一定要填. 務請你看清礎 1,2,3 欄的禁用符號 !!" & vbCrLf & " " & vbCrLf
                    End If

                    If TextFlash.Text > 10 Then
                        LblExp20.Text = "1. 左邊這些 [紅色字] 的欄位就是從 [客戶名錄擋] 調出來的基本資料 !! 所以在你輸入 P/I 以前," &
                          vbCrLf & "   最好先將客戶的基本資料輸入到客戶名錄中. " & vbCrLf & vbCrLf &
                       "2. [客戶電腦名][國家電腦名]及[兩個匯率]是必要項目, 一定要填. 務請你看清礎 1,2,3 欄的禁用符號 !!" & vbCrLf & " " &
                      vbCrLf & "3. 如果你已看好, 想進到下一步, 可直接點左下方的 [輸入完成後可按 PageDown 或點此一下存檔] "
                    End If


                    ' The outer test ran before the +1, so with whole-number counts this test
                    ' holds for every tick that gets this far. The four Label36–39 captions are
                    ' hidden each time.
                    If TextFlash.Text <= FlashSec Then
                        Label36.Visible = False
                        Label37.Visible = False
                        Label38.Visible = False
                        Label39.Visible = False
                        If TextFlash.Text = "0" Or TextFlash.Text = "2" Then
                            ' Control names are built by joining "Text3" and the loop number. i =
                            ' 1 gives Text31, and i = 16 gives Text316. Each name must belong to a
                            ' control placed directly on the form, because Me.Controls only looks
                            ' up the form's own children by name.
                            Dim i As Integer
                            For i = 1 To 2
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Blue
                            Next

                            For i = 4 To 5
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Blue
                            Next
                            ' Text39 is outside the loops and is shown red in both phases. The
                            ' other fields switch between blue and red.
                            Text39.BackColor = Color.White
                            Text39.ForeColor = Color.Red
                            For i = 16 To 19
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Blue
                            Next
                            LblExp20.ForeColor = Color.Pink
                            LblExp20.Text = LblExp20.Text
                        Else
                            Dim i As Integer
                            For i = 1 To 2
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Red
                            Next
                            For i = 4 To 5
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Red
                            Next
                            Text39.BackColor = Color.White
                            Text39.ForeColor = Color.Red
                            For i = 16 To 19
                                Me.Controls("Text3" & i).BackColor = Color.White
                                Me.Controls("Text3" & i).ForeColor = Color.Red
                            Next
                            LblExp20.ForeColor = Color.Blue
                            LblExp20.Text = LblExp20.Text
                            ' The countdown caption appears only on the red phase, so it blinks.
                            ' For example, with FlashSec = 20 at count 7, it shows 13 seconds.
                            Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 ! " &
                                   "也可以點[輸入完成後可按 PageDown 或點此一下存檔]直接進到下一畫面 "


                        End If
                    Else
                        Text = ""
                        LblExp0.ForeColor = Color.Blue
                        LblExp0.Text = LblExp0.Text
                        Text = ""
                        Timer1.Stop()
                        Timer1.Enabled = False
                        TimerClose = "Y"
                        MouseClickString = "PiQtRcinput"
                        MouseMoveClickProcedure()

                    End If
                End If
                '========================================================================================
                If ProSinMdl01.Para = "QTAD" Then
                    ' In QTAD mode, the block stops itself one tick earlier than the outer else
                    ' would. For example, with FlashSec = 20, the tick that raises 19 to 20 fails
                    ' this test and runs the stop branch immediately.
                    If TextFlash.Text < FlashSec Then
                        ' Odd counts focus the field whose number is that count; count 3 focuses
                        ' Text33.
                        If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or
                            TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or
                         TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or
                         TextFlash.Text = "19" Then
                            Me.Controls("Text3" & CInt(TextFlash.Text)).Focus() ' 直接點 PageDown 可以跳到下一屏畫面
                            LblExp0.ForeColor = Color.Blue
                            LblExp0.Text = LblExp0.Text
                            Text = Text
                        Else

                            ' Even counts focus the next odd-numbered field, for example count 4
                            ' gives Text35. Focus therefore lands only on odd-suffixed fields and
                            ' steps forward every two ticks.
                            Me.Controls("Text3" & (CInt(TextFlash.Text) + 1)).Focus()

                            LblExp0.ForeColor = Color.Red
                            LblExp0.Text = LblExp0.Text
                        End If
                    Else
                        ' This repeats the outer stop sequence under the same MouseClickString.
                        ' The QTAD path therefore ends the same way as the ODAD path.
                        LblExp0.ForeColor = Color.Blue
                        LblExp0.Text = LblExp0.Text
                        Timer1.Stop()
                        Timer1.Enabled = False
                        TimerClose = "Y"
                        MouseClickString = "PiQtRcinput"
                        MouseMoveClickProcedure()

                    End If
                End If
            Else
                ' The loop resets the names Text31 to Text39 and Text310 to Text319 to the normal
                ' window text color. This covers every field the ODAD flash touched.
                For i As Integer = 1 To 19
                    Me.Controls("Text3" & i).ForeColor = SystemColors.WindowText
                Next

                LblExp0.ForeColor = Color.Blue
                LblExp0.Text = LblExp0.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickString = "PiQtRcinput"
                MouseMoveClickProcedure()


            End If
        End If


        '====================================================================================================================================================================================
        '================================================================================================================================================================================================================
        If FlashObj = "LodrQtNbrAddOLD" Then
            ' Counting up from "0", odd counts 1, 3 and 5 turn the explanation red. Every other
            ' count shows it blue and writes the countdown caption.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then

                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text


                Else
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !  也可以點[或點此進下一畫面]直接進到下一畫面 "

                End If

            Else
                Text = ""

                LblExp20.ForeColor = Color.Blue
                ' Unlike most blocks, this one clears the explanation text as well as recoloring
                ' it.
                LblExp20.Text = ""
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickString = "LodrQtNbrAdd"
                MouseMoveClickProcedure()


            End If
        End If
        '================================================================================================================================================================================================================================================================================================================

        If FlashObj = "PrcHiLowShowOLD" Then
            ' The caption is written before the counter is raised, so it shows the time left as of
            ' the previous tick. For example, with FlashSec = 20 and a counter of 0, it reads 20.
            If TextFlash.Text < FlashSec Then
                Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !  也可以點[或點此存檔]直接進到下一畫面 "
                TextFlash.Text += 1
                ' Because the test follows the increment, from "0" only count 2 matches. That one
                ' tick sets CmdHiLowRtn blue.
                If TextFlash.Text = "0" Or TextFlash.Text = "2" Then
                    CmdHiLowRtn.ForeColor = Color.Blue
                    CmdHiLowRtn.Text = CmdHiLowRtn.Text

                End If

                ' PiQtItemTrn = 1 selects the explained walkthrough. Any other value falls to the
                ' else branch, which keeps CmdHiLowRtn red and moves the pointer every tick.
                If PiQtItemTrn = 1 Then

                    If ExpTableStru.PIQT = "PI" Then
                        If TextFlash.Text <= 5 Then
                            LblExp20.Visible = True
                            ' The box is ScrRate × 600 high and placed that far above Label425, so
                            ' its bottom edge meets Label425's top. With ScrRate = 0.1, it is 60
                            ' pixels tall. The width uses ScrRate2 × 6000.
                            LblExp20.Top = Label425.Top - ScrRate * 600
                            LblExp20.Left = Label425.Left
                            LblExp20.Height = ScrRate * 600
                            LblExp20.Width = ScrRate2 * 6000
                            LblExp20.Text = ("1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf &
                                       "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf)
                        End If
                        ' This repeats the layout of the first stage and adds point 2, so the text
                        ' grows without the box moving.
                        If TextFlash.Text > 5 And TextFlash.Text <= 10 Then
                            LblExp20.Visible = True
                            LblExp20.Top = Label425.Top - ScrRate * 600
                            LblExp20.Left = Label425.Left
                            LblExp20.Height = ScrRate * 600
                            LblExp20.Width = ScrRate2 * 6000
                            LblExp20.Text = ("1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf &
                       "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf & vbCrLf &
                       "2. 上面那些粉色的欄位就是你最後報給這個客戶的資訊, 是會即時更新的[Real Time Update]. !  " &
                       vbCrLf & "   下面那 4  個粉色的欄位就是由上面的粉色欄位調下來的. 這四個欄位是會傳遞到下一個畫面去的.  " & vbCrLf)


                        End If

                        If TextFlash.Text > 10 And TextFlash.Text <= 15 Then
                            LblExp20.Visible = True
                            LblExp20.Top = Label425.Top - ScrRate * 600
                            LblExp20.Left = Label425.Left
                            LblExp20.Height = ScrRate * 600
                            LblExp20.Width = ScrRate2 * 6000
                            LblExp20.Text = ("1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf &
                     "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf & vbCrLf &
                     "2. 上面那些粉色的欄位就是你最後報給這個客戶的資訊, 是會即時更新的[Real Time Update]. !  " &
                     vbCrLf & "   下面那 4  個粉色的欄位就是由上面的粉色欄位調下來的. 這四個欄位是會傳遞到下一個畫面去的.  " & vbCrLf & vbCrLf &
                     "3. 系統可提供到五家工廠的資訊供你參考及選擇, 這些工廠的資料也會根據你在下一畫面輸入的資料做即時更新的. " & vbCrLf & vbCrLf &
                     "如果你已看過也懂了, 可以直接點 [查好後請點此一下, 或按 PAGEDOWN 鍵] 進入下步 !!")

                        End If
                        ' Count 16 matches neither the 11–15 stage nor this test, so on that tick
                        ' nothing happens in PI mode. From 17 onward, the pointer moves every
                        ' tick.
                        If TextFlash.Text > 16 Then
                            MouseMoveProcedure()
                        End If
                    End If
                    ' In QT mode, none of the staged text is shown; only the pointer movement runs
                    ' each tick.
                    If ExpTableStru.PIQT = "QT" Then
                        MouseMoveProcedure()
                    End If
                Else
                    CmdHiLowRtn.ForeColor = Color.Red
                    CmdHiLowRtn.Text = CmdHiLowRtn.Text
                    If PiQtItemTrn = 1 Then
                        LblExp20.ForeColor = Color.Blue
                        Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 ! " &
                               "也可以點[查好後請點此一下, 或按 PAGEDOWN 鍵]直接進到下一畫面 "


                    End If
                    MouseMoveProcedure()

                End If
            Else
                Text = ""
                CmdHiLowRtn.ForeColor = Color.Red
                CmdHiLowRtn.Text = CmdHiLowRtn.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' When the counter reaches FlashSec, CmdHiLowRtn is left red and control passes to
                ' MouseClickProcedure.
                MouseClickProcedure()

            End If
        End If

        '==============================================================================================================================================================================================================================================================================================================================================================================================================================================================================================================

        If FlashObj = "LodQtTextAddOLD" Then
            ' This walkthrough covers fields, save rules and history buttons. Its stages are keyed
            ' to counter ranges, and the countdown caption is refreshed each tick after the
            ' increment.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !  也可以點[或點此存檔]直接進到下一畫面 "

                If ExpTableStru.PIQT = "PI" Then
                    If PiQtItemTrn = 1 Then
                        ' On every tick, each field Text122 to Text139 is hidden and covered by
                        ' its Text822 to Text839 partner at the same bounds. The overlay boxes
                        ' then carry the explanation lines in place of the hidden fields.
                        For i As Integer = 22 To 39
                            Me.Controls("Text1" & i).Visible = False
                            Me.Controls("Text8" & i).Top = Me.Controls("Text1" & i).Top
                            Me.Controls("Text8" & i).Left = Me.Controls("Text1" & i).Left
                            Me.Controls("Text8" & i).Height = Me.Controls("Text1" & i).Height
                            Me.Controls("Text8" & i).Width = Me.Controls("Text1" & i).Width
                            Me.Controls("Text8" & i).Visible = True
                        Next
                        ' In the first stage, counts 1–10, the caption blinks: it is blank on
                        ' counts 1, 3 and 5 and shows the countdown on the others.
                        If TextFlash.Text <= 10 Then
                            If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                                Text = ""
                            Else
                                Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !  也可以點[或點此存檔]直接進到下一畫面 "
                            End If

                            ' Text822 to Text824 are red only on count 1 and hot pink from count 2
                            ' on. Their three explanation lines are rewritten on every tick of
                            ' this stage.
                            If TextFlash.Text = "1" Then
                                For i As Integer = 22 To 24
                                    Me.Controls("Text8" & i).ForeColor = Color.Red
                                Next
                            Else
                                For i As Integer = 22 To 24
                                    Me.Controls("Text8" & i).ForeColor = Color.HotPink
                                Next
                            End If
                            Text822.Text = "你一開始看到這個繁雜的畫面可能會被嚇到了 ! 不用"
                            Text823.Text = "擔心, 你只要先知道系統是如何將資料傳遞到各種擋"
                            Text824.Text = "案就可. 過程中可隨時移到各欄按 F1 看解說. "
                        End If

                        ' From count 11, each stage spans ten counts. Each stage first resets the
                        ' colors the previous stage set, then flashes its own fields on three odd
                        ' counts, for example 13, 15 and 17, and writes its note into the next
                        ' overlay box. Counts 81–100 match no stage and leave the screen as count
                        ' 80 left it.
                        If TextFlash.Text > 10 And TextFlash.Text <= 100 Then
                            If TextFlash.Text <= 20 Then
                                ' Text10 and Text11 with their labels flash cyan on 13, 15 and 17
                                ' and are red otherwise. This stage's note about required fields
                                ' stays red.
                                If TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Then
                                    Text10.ForeColor = Color.Cyan
                                    Text11.ForeColor = Color.Cyan
                                    Label10.ForeColor = Color.Cyan
                                    Label11.ForeColor = Color.Cyan
                                    Text825.ForeColor = Color.Red
                                Else
                                    Text10.ForeColor = Color.Red
                                    Text11.ForeColor = Color.Red
                                    Label10.ForeColor = Color.Red
                                    Label11.ForeColor = Color.Red
                                    Text825.ForeColor = Color.Red
                                End If

                                Text825.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"

                            End If

                            ' These fields switch to green, with cyan on 23, 25 and 27. Text826
                            ' adds the note about what is saved once both numbers are present.
                            If TextFlash.Text > 20 And TextFlash.Text <= 30 Then
                                Text826.ForeColor = Color.Green
                                Text10.ForeColor = Color.Red
                                Text11.ForeColor = Color.Red
                                If TextFlash.Text = "23" Or TextFlash.Text = "25" Or TextFlash.Text = "27" Then
                                    Text10.ForeColor = Color.Cyan
                                    Text11.ForeColor = Color.Cyan
                                    Label10.ForeColor = Color.Cyan
                                    Label11.ForeColor = Color.Cyan
                                    Text826.ForeColor = Color.Green
                                Else
                                    Text10.ForeColor = Color.Green
                                    Text11.ForeColor = Color.Green
                                    Label10.ForeColor = Color.Green
                                    Label11.ForeColor = Color.Green

                                    Text826.ForeColor = Color.Green
                                End If
                                Text826.Text = "2.只要有原廠編號及公司編號就會存入P/I或報價單"
                            End If

                            ' The earlier fields return to system colors, and Text112 with
                            ' Label112 flashes on 33, 35 and 37.
                            If TextFlash.Text > 30 And TextFlash.Text <= 40 Then
                                Text10.ForeColor = SystemColors.WindowText
                                Text11.ForeColor = SystemColors.WindowText
                                Label10.ForeColor = SystemColors.ControlText
                                Label11.ForeColor = SystemColors.ControlText
                                Text827.ForeColor = Color.Blue
                                If TextFlash.Text = "33" Or TextFlash.Text = "35" Or TextFlash.Text = "37" Then
                                    Text112.ForeColor = Color.Red
                                    Label112.ForeColor = Color.Red
                                Else
                                    Text112.ForeColor = Color.Blue
                                    Label112.ForeColor = Color.Blue
                                End If

                                Text827.Text = "3.工廠代碼很重要, 有他才會存到產品擋及工廠擋"
                            End If
                            ' Focus is moved to Text14 on every tick of counts 41–50. Five labels
                            ' and their fields flash cyan on 43, 45 and 47.
                            If TextFlash.Text > 40 And TextFlash.Text <= 50 Then
                                Text10.ForeColor = SystemColors.WindowText
                                Text11.ForeColor = SystemColors.WindowText
                                Label10.ForeColor = SystemColors.ControlText
                                Label11.ForeColor = SystemColors.ControlText
                                Text112.ForeColor = SystemColors.WindowText
                                Label112.ForeColor = SystemColors.ControlText
                                Text828.ForeColor = Color.Red
                                Text829.ForeColor = Color.Red
                                Text14.Focus()
                                If TextFlash.Text = "43" Or TextFlash.Text = "45" Or TextFlash.Text = "47" Then
                                    Label18.ForeColor = Color.Cyan
                                    Label111.ForeColor = Color.Cyan
                                    Label112.ForeColor = Color.Cyan
                                    Label113.ForeColor = Color.Cyan
                                    Label114.ForeColor = Color.Cyan
                                    Text18.ForeColor = Color.Cyan
                                    Text111.ForeColor = Color.Cyan
                                    Text112.ForeColor = Color.Cyan
                                    Text113.ForeColor = Color.Cyan
                                    Text114.ForeColor = Color.Cyan
                                Else
                                    Label18.ForeColor = Color.Red
                                    Label111.ForeColor = Color.Red
                                    Label112.ForeColor = Color.Red
                                    Label113.ForeColor = Color.Red
                                    Label114.ForeColor = Color.Red
                                    Text18.ForeColor = Color.Red
                                    Text111.ForeColor = Color.Red
                                    Text112.ForeColor = Color.Red
                                    Text113.ForeColor = Color.Red
                                    Text114.ForeColor = Color.Red
                                End If
                                Text828.Text = "4. [直接報價>0]或[數量>0]或有[工廠代碼]三者"
                                Text829.Text = "   其中之一就會存到[客戶擋]及[國家擋]."

                            End If
                            ' Every field touched earlier is reset to system colors. Only Text18,
                            ' Text111 and their labels flash, in yellow-green on 53, 55 and 57.
                            If TextFlash.Text > 50 And TextFlash.Text <= 60 Then
                                Text10.ForeColor = SystemColors.WindowText
                                Text11.ForeColor = SystemColors.WindowText
                                Label10.ForeColor = SystemColors.ControlText
                                Label11.ForeColor = SystemColors.ControlText
                                Text112.ForeColor = SystemColors.WindowText
                                Label112.ForeColor = SystemColors.ControlText
                                Label18.ForeColor = SystemColors.ControlText
                                Label111.ForeColor = SystemColors.ControlText
                                Label112.ForeColor = SystemColors.ControlText
                                Label113.ForeColor = SystemColors.ControlText
                                Label114.ForeColor = SystemColors.ControlText
                                Text18.ForeColor = SystemColors.WindowText
                                Text111.ForeColor = SystemColors.WindowText
                                Text112.ForeColor = SystemColors.WindowText
                                Text113.ForeColor = SystemColors.WindowText
                                Text114.ForeColor = SystemColors.WindowText
                                Text830.ForeColor = Color.Blue
                                Text831.ForeColor = Color.Blue
                                If TextFlash.Text = "53" Or TextFlash.Text = "55" Or TextFlash.Text = "57" Then
                                    Label18.ForeColor = Color.YellowGreen
                                    Label111.ForeColor = Color.YellowGreen
                                    Text18.ForeColor = Color.YellowGreen
                                    Text111.ForeColor = Color.YellowGreen

                                Else
                                    Label18.ForeColor = Color.Blue
                                    Label111.ForeColor = Color.Blue
                                    Text18.ForeColor = Color.Blue
                                    Text111.ForeColor = Color.Blue
                                End If
                                Text830.Text = "5. [直接報價>0]或[數量>0]有二者其中之一就會存到"
                                Text831.Text = "   [報價歷史記錄]擋.下過單的會存到[成交歷史記錄]擋 "
                            End If
                            ' The highlight moves to the two status buttons, CmdOdQtSt0 and
                            ' CmdOdQtSt1, which flash cyan on 63, 65 and 67.
                            If TextFlash.Text > 60 And TextFlash.Text <= 70 Then
                                Text10.ForeColor = SystemColors.WindowText
                                Text11.ForeColor = SystemColors.WindowText
                                Label10.ForeColor = SystemColors.ControlText
                                Label11.ForeColor = SystemColors.ControlText
                                Text112.ForeColor = SystemColors.WindowText
                                Label112.ForeColor = SystemColors.ControlText
                                Label18.ForeColor = SystemColors.ControlText
                                Label111.ForeColor = SystemColors.ControlText
                                Label112.ForeColor = SystemColors.ControlText
                                Label113.ForeColor = SystemColors.ControlText
                                Label114.ForeColor = SystemColors.ControlText
                                Text18.ForeColor = SystemColors.WindowText
                                Text111.ForeColor = SystemColors.WindowText
                                Text112.ForeColor = SystemColors.WindowText
                                Text113.ForeColor = SystemColors.WindowText
                                Text114.ForeColor = SystemColors.WindowText
                                Text832.ForeColor = Color.Red
                                Text833.ForeColor = Color.Red
                                If TextFlash.Text = "63" Or TextFlash.Text = "65" Or TextFlash.Text = "67" Then
                                    CmdOdQtSt0.ForeColor = Color.Cyan
                                    CmdOdQtSt1.ForeColor = Color.Cyan
                                Else
                                    CmdOdQtSt0.ForeColor = Color.Red
                                    CmdOdQtSt1.ForeColor = Color.Red
                                End If
                                Text832.Text = "6. 在[報價歷史記錄]或[成交歷史記錄]點一下就可看到"
                                Text833.Text = "   這個客戶有沒有跟你問過或買過此產品 "
                            End If
                            ' This is the last stage. The status buttons are reset, four overlay
                            ' lines are filled, and Text110, Text11 and their labels flash red on
                            ' 73, 75 and 77.
                            If TextFlash.Text > 70 And TextFlash.Text <= 80 Then
                                Text10.ForeColor = SystemColors.WindowText
                                Text11.ForeColor = SystemColors.WindowText
                                Label10.ForeColor = SystemColors.ControlText
                                Label11.ForeColor = SystemColors.ControlText
                                Text112.ForeColor = SystemColors.WindowText
                                Label112.ForeColor = SystemColors.ControlText
                                Label18.ForeColor = SystemColors.ControlText
                                Label111.ForeColor = SystemColors.ControlText
                                Label112.ForeColor = SystemColors.ControlText
                                Label113.ForeColor = SystemColors.ControlText
                                Label114.ForeColor = SystemColors.ControlText
                                Text18.ForeColor = SystemColors.WindowText
                                Text111.ForeColor = SystemColors.WindowText
                                Text112.ForeColor = SystemColors.WindowText
                                Text113.ForeColor = SystemColors.WindowText
                                Text114.ForeColor = SystemColors.WindowText
                                CmdOdQtSt0.ForeColor = SystemColors.ControlText
                                CmdOdQtSt1.ForeColor = SystemColors.ControlText
                                Text834.ForeColor = Color.Blue
                                Text835.ForeColor = Color.Blue
                                Text836.ForeColor = Color.Blue
                                Text837.ForeColor = Color.Green
                                If TextFlash.Text = "73" Or TextFlash.Text = "75" Or TextFlash.Text = "77" Then
                                    Label11.ForeColor = Color.Red
                                    Label110.ForeColor = Color.Red
                                    Text110.ForeColor = Color.Red
                                    Text11.ForeColor = Color.Red
                                Else
                                    Label11.ForeColor = Color.Blue
                                    Label110.ForeColor = Color.Blue
                                    Text110.ForeColor = Color.Blue
                                    Text11.ForeColor = Color.Blue
                                End If
                                Text834.Text = "7. 在[利潤%比欄]點一下, 按 F1 就可看到四種利潤計算的方式"
                                Text835.Text = "   在[公司編號欄]點一下, 按 F1 就可看到編號整合的方式"
                                Text836.Text = "你可以點各種[按鈕]去看看, 要記得回到此畫面ㄡ !"
                                Text837.Text = "看好後可以點 [請點此存檔]直接進到下一畫面"

                            End If
                        Else
                            ' This else covers counts up to 10 as well as those above 100. During
                            ' the first stage, Cmd120 is therefore blue on counts 1, 3 and 5 and
                            ' red otherwise, alongside the overlay text.
                            If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                                Cmd120.ForeColor = Color.Blue
                                Cmd120.Text = Cmd120.Text
                                Text = Text
                            Else
                                Cmd120.ForeColor = Color.Red
                                Cmd120.Text = Cmd120.Text
                            End If
                        End If
                        '================================================================================================================================================================================================================================================================================================================================================================================================================================================================================================================
                    End If
                End If
                ' QT mode hides more fields than PI mode, 22 to 43, and empties each overlay box
                ' on every tick.
                If ExpTableStru.PIQT = "QT" Then
                    If PiQtItemTrn = 1 Then
                        For i As Integer = 22 To 43
                            Me.Controls("Text1" & i).Visible = False
                            Me.Controls("Text8" & i).Top = Me.Controls("Text1" & i).Top
                            Me.Controls("Text8" & i).Left = Me.Controls("Text1" & i).Left
                            Me.Controls("Text8" & i).Height = Me.Controls("Text1" & i).Height
                            Me.Controls("Text8" & i).Width = Me.Controls("Text1" & i).Width
                            Me.Controls("Text8" & i).Visible = True
                            Me.Controls("Text8" & i).Text = ""

                        Next
                        ' The overlay text is written after the clearing loop, so these five boxes
                        ' keep their lines while Text828 and Text831 to Text843 stay blank. The
                        ' first line states the FlashSec duration.
                        Text825.Text = "1. 系統在此畫面會停 " & FlashSec & " 秒 給你去"
                        Text826.Text = "  點各欄位 按 F1 看說明 或 點下面的 [歷史紀錄]..等."
                        Text827.Text = "  記得要自己點[相關按鈕]回到此畫面 !!"
                        Text829.Text = "2.如果此客戶有問過此產品, 就會排在報價歷史紀錄的第一筆"
                        Text830.Text = "  成交紀錄是要下過訂單才會有的."


                        If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                            Cmd120.ForeColor = Color.Blue
                            Cmd120.Text = Cmd120.Text
                            Text = Text
                        Else
                            Cmd120.ForeColor = Color.Red
                            Cmd120.Text = Cmd120.Text
                        End If
                    Else
                        ' Without PiQtItemTrn = 1, QT mode only flashes Cmd120. Odd counts 1, 3
                        ' and 5 are blue, and red is used otherwise.
                        If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                            Cmd120.ForeColor = Color.Blue
                            Cmd120.Text = Cmd120.Text
                            Text = Text
                        Else
                            Cmd120.ForeColor = Color.Red
                            Cmd120.Text = Cmd120.Text
                        End If
                    End If
                End If
            Else
                ' The reset walks Text10 to Text143 and Text80 to Text843 by name, with Label10 to
                ' Label114 for i below 15. Every one of these controls must exist directly on the
                ' form for the lookups to succeed.
                For i As Integer = 0 To 43
                    Me.Controls("Text1" & i).ForeColor = SystemColors.WindowText
                    Me.Controls("Text8" & i).ForeColor = SystemColors.WindowText
                    If i < 15 Then
                        Me.Controls("Label1" & i).ForeColor = SystemColors.ControlText
                    End If
                Next
                CmdOdQtSt0.ForeColor = SystemColors.ControlText
                CmdOdQtSt1.ForeColor = SystemColors.ControlText
                Text = ""
                Cmd120.ForeColor = Color.Red
                Cmd120.Text = Cmd120.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickString = "LodQtTextAdd"
                MouseMoveClickProcedure()
            End If
        End If

        '=============================================================================================================================================================================================================================================================

        If FlashObj = "CREATEQTOLD" Then
            ' Counting up from "0", odd counts 1 and 3 show the explanation blue, and the rest
            ' show it red.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then

                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                End If

            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = ""
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' Only in ODAD mode does the end of this step switch the form to quotation mode.
                ' It sets PIQT, Para and Cmd0Trn first, so InputPiQtNoCstm starts with all three
                ' already changed.
                If ProSinMdl01.Para = "ODAD" Then
                    ExpTableStru.PIQT = "QT" : ProSinMdl01.Para = "QTAD" : ExpTableStru.Cmd0Trn = "1" : InputPiQtNoCstm()
                End If
            End If
        End If
        '============================================================================================================================================================================================================
        If FlashObj = "GOTOPKADDOLD" Then
            ' This is a plain red/blue flash of the explanation on counts 1 and 3. It ends with
            ' cleared text and no follow-up call.
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                Else
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                End If

            Else
                LblExp20.ForeColor = Color.Blue
                LblExp20.Text = ""
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"

            End If
        End If
        '==================================================================================================================================================================================================
        If FlashObj = "PiQtRcdShow" Then
            ' Nothing happens here unless ShowOrNo01 is "1"; in that case, this block leaves the
            ' timer running untouched. It uses a fixed limit of 20 instead of FlashSec.
            If ShowOrNo01 = "1" Then
                ' Each tick moves the pointer through MouseMoveProcedure while Cmd12 and the
                ' explanation switch between blue and red together.
                If TextFlash.Text < 20 Then
                    TextFlash.Text += 1
                    If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                        LblExp20.ForeColor = Color.Blue
                        LblExp20.Text = LblExp20.Text
                        Cmd12.ForeColor = Color.Blue
                        Cmd12.Text = Cmd12.Text
                        MouseMoveProcedure()
                    Else
                        LblExp20.ForeColor = Color.Red
                        LblExp20.Text = LblExp20.Text
                        Cmd12.ForeColor = Color.Red
                        Cmd12.Text = Cmd12.Text
                        MouseMoveProcedure()
                    End If
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Default
                    Cmd12.Cursor = Cursors.Hand
                    Cmd12.ForeColor = Color.Blue
                    Cmd12.Text = Cmd12.Text
                    Timer1.Stop()
                    Timer1.Enabled = False
                    TimerClose = "Y"
                    MouseClickProcedure()
                End If
            End If
        End If

        '==============================================================================================================================================================================================================================================================
        If FlashObj = "RCRDITEMSEEK2" Then
            ' This uses the fixed limit of 20. Every tick keeps LblExp20 and TxtNbr4 visible and
            ' moves the pointer.
            If TextFlash.Text < 20 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.Visible = True
                    TxtNbr4.Visible = True
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    MouseMoveProcedure()
                Else
                    LblExp20.Visible = True
                    TxtNbr4.Visible = True
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    MouseMoveProcedure()
                End If

            Else
                LblExp20.Visible = True
                TxtNbr4.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' Focus is placed on TxtNbr4 before SendKeyProcedure runs with SendKeyCode "0002".
                ' Whatever that procedure sends therefore goes to this box.
                TxtNbr4.Focus()
                SendKeyCode = "0002"
                SendKeyProcedure()

            End If
        End If
        '-=======================================================================================================================================================================================================

        If FlashObj = "RCDCMD2MOUSEENTER" Then
            ' This is the shortest fixed limit, 10 ticks. The form cursor is a hand throughout,
            ' and Cmd12 gets its search caption back only at the end.
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand

                    Cmd12.Text = Cmd12.Text
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand

                    Cmd12.Text = Cmd12.Text

                End If

            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Cmd12.Text = "輸某一訂單編號搜尋 "
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedure()
            End If
        End If
        '==============================================================================================================================================================================================================================================================
        If FlashObj = "DGD1GOTFOCUS" Then
            ' The pointer moves only on counts other than 1 and 3. The form keeps a hand cursor
            ' until the 20th tick restores the arrow.
            If TextFlash.Text < 20 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand

                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                    MouseMoveProcedure()

                End If

            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"

                MouseClickProcedure()
            End If
        End If
        '==============================================================================================================================================================================================================================================================
        If FlashObj = "DGD1TOCMD05" Then

            ' Cmd05 flashes with the explanation on counts 1 and 3, and the pointer moves every
            ' tick. After 20 ticks, MouseClickProcedure takes over.
            If TextFlash.Text < 20 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Cmd05.ForeColor = Color.Blue
                    Cmd05.Text = Cmd05.Text
                    Text = Text
                    MouseMoveProcedure()
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Cmd05.ForeColor = Color.Red
                    Cmd05.Text = Cmd05.Text
                    MouseMoveProcedure()

                End If
            Else
                Cmd05.ForeColor = Color.Red
                Cmd05.Text = Cmd05.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedure()


            End If
        End If
    End Sub
End Class
