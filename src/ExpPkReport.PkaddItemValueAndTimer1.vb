' Drives a scripted packing-list demo on this form. PkaddItemValue fills the entry fields for
' tutorial step PkItemTrn and sends ENTER. It then either clicks at once or arms Timer1 with three
' things: a FlashObj mode, a tick counter kept in TextFlash.Text, and a limit in FlashSec.
' Timer1_Tick dispatches on FlashObj, alternating label colours and countdown captions each tick.
' When the counter reaches its limit, it stops the timer, sets TimerClose to "Y" and passes
' control to MouseClickProcedore or another follow-up. MouseMoveProcedure picks its pointer target
' from the same FlashObj value, so FlashObj must be set before either runs.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the PIC-PITEST record drives the script. For any other PINO, or a PkItemTrn outside 1
    ''' to 16, the call does nothing. Each separate If block matches exactly one value of PkItemTrn.
    ''' </summary>
    Public Sub PkaddItemValue()


        '  ************ 包 100  124 127 *************** Begin 
        If Trim(ExpTableStru.PINO) = "PIC-PITEST" Then ' 120 130 160   
            ' Steps 1 and 2 skip the countdown. The timer is switched off so no earlier countdown
            ' can tick in, and the click is performed immediately.
            If PkItemTrn = 1 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "1"
                T1 = 1
                ' Focus must reach Text21 before SendKeys, because the queued ENTER is delivered
                ' to the focused control.
                Text21.Focus()
                SendKeys.Send("{ENTER}")
                ' FlashObj is set even though no countdown runs, because MouseMoveProcedure
                ' chooses its target from it and it must be in place before MouseClickProcedore
                ' runs.
                FlashObj = "MOVETOCMD20"
                Timer1.Enabled = False  '  160
                MouseClickProcedore()
            End If

            If PkItemTrn = 2 Then
                Text20.Text = "PIC-PITEST"
                Text22.Text = "07-0331-MC1-QF"
                Text22.Focus()
                ' T1 follows the field that took the value: it is 2 when Text22 gets the code
                ' here, and 1 whenever Text21 gets the item number.
                T1 = 2
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                Timer1.Enabled = False  '  130
                MouseClickProcedore()

            End If
            If PkItemTrn = 3 Then
                ' From step 3 on, this modal message box holds the sequence until it is dismissed.
                ' Only then are the fields filled, ENTER sent and the timed countdown started.
                MsgBox("從第 3 筆開始將由系統自己做, 你只要看著就好, 現在請點 [確定] !!")
                Text20.Text = "PIC-PITEST"
                Text21.Text = "3"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                ' Resetting the counter to "0" with FlashSec 6 gives six counting ticks at 200 ms.
                ' The seventh tick, about 1.4 seconds after Start, finds 6 < 6 false and performs
                ' the click.
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If

            ' Steps 4 to 15 repeat step 3 without the message box and differ only in the item
            ' number written to Text21.
            If PkItemTrn = 4 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "4"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If

            If PkItemTrn = 5 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "5"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 6 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "6"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 7 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "7"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 8 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "8"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 9 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "9"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 10 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "10"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 11 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "11"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 12 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "12"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 13 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "13"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 14 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "14"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            If PkItemTrn = 15 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "15"
                Text21.Focus()
                T1 = 1
                SendKeys.Send("{ENTER}")
                FlashObj = "MOVETOCMD20"
                TextFlash.Text = "0"
                FlashSec = 6
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If


            If PkItemTrn = 16 Then
                ' Step 16 ends the script. The entry controls are hidden and LblExp19 becomes the
                ' closing notice, positioned in units scaled by ScrRate vertically and ScrRate2
                ' horizontally.
                ControlHide()
                LblExp20.Visible = False  ' 95
                LblExp20.Text = ""
                LblExp20.Visible = False  ' 120+C6
                LblExp18.Visible = False  ' 121
                LblExp19.Visible = True ' 122
                LblExp19.ForeColor = Color.Red
                ' The bold font size is 9 scaled by FontRate, so text grows with the same factor
                ' as the layout.
                LblExp19.Font = New System.Drawing.Font("標楷體", CSng(9 * FontRate), FontStyle.Bold)
                LblExp19.BorderStyle = BorderStyle.FixedSingle
                LblExp19.Top = Me.Top + 3000 * ScrRate
                LblExp19.Left = 500 * ScrRate2
                LblExp19.Height = 800 * ScrRate
                LblExp19.Width = 8500 * ScrRate2
                LblExp19.Text = "系統已經為你做了一張 P/I, 一份 報價單 一張 裝箱單 供教學用途 !! " _
                                & vbCrLf & vbCrLf &
                                "如果你還沒有明瞭, 可以再做一次  !!!" & vbCrLf & vbCrLf & "現在你就可以去看如何轉 P/I, 報價單, 印訂單, 裝箱單, INVOICE...的教學了 !     "
                ' The finished state only blinks LblExp19 and, once FlashSec ticks have passed,
                ' closes the form: 20 ticks of one second, as its countdown text says.
                FlashObj = "FINISHED"
                TextFlash.Text = "0"
                FlashSec = 20
                Timer1.Interval = 1000
                Timer1.Enabled = True
                Timer1.Start()
                CmdNextPage.Visible = True
                CmdNextPage.Top = LblExp19.Top + LblExp19.Height
                ' CmdNextPage sits just under the label with its right edge aligned to the
                ' label's. For example, with ScrRate2 = 0.05 the label spans 25 to 450, and the
                ' 100-wide button starts at 350.
                CmdNextPage.Left = LblExp19.Left + LblExp19.Width - 2000 * ScrRate2
                CmdNextPage.Height = 300 * ScrRate
                CmdNextPage.Width = 2000 * ScrRate2
                LblExp20.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each tick runs every FlashObj block whose value matches. Because these are separate If
    ''' blocks, a callee that reassigns FlashObj would let a later block run in the same tick. The
    ''' counter lives in TextFlash.Text: numeric comparisons and += 1 convert the text as a number,
    ''' while the "1"/"3" tests compare the resulting text, so counts 1 and 3 get one colour and all
    ''' other counts the other.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If FlashObj = "GOTOPKADD" Then
            If TextFlash.Text < FlashSec Then
                ' The text converts numerically before adding, so "0" plus 1 gives 1, stored back
                ' as "1".
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Text = ""
                Else
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    ' The caption counts down the ticks left. With FlashSec 6 and counter 2, it
                    ' shows 4.
                    Me.Text = "系統將於 " & (FlashSec - TextFlash.Text) & " 秒後進行下一步 !  " & _
                    "進到下一畫面 "
                End If
            Else
                LblExp20.ForeColor = Color.Blue
                LblExp20.Text = ""
                ' Stopping the timer before the follow-up call keeps a further tick from repeating
                ' it, and TimerClose = "Y" records that the countdown has ended.
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                DelePICPITESTPkg()
            End If
        End If

        If FlashObj = "PiQtRcdShow" Then
            ' When ShowOrNo01 is not "1", this mode neither counts nor stops. The timer keeps
            ' ticking with no effect until FlashObj changes.
            If ShowOrNo01 = "1" Then
                If TextFlash.Text < 20 Then
                    TextFlash.Text += 1
                    If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                        LblExp20.ForeColor = Color.Blue
                        LblExp20.Text = LblExp20.Text
                        Cmd12.ForeColor = Color.Blue
                        Cmd12.Text = Cmd12.Text
                        ' Called on every count from 1 to 20, so the pointer walks step by step
                        ' toward Cmd12 (see MouseMoveProcedure).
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
                    ' The cursor returns to default because MouseMoveProcedure showed a wait
                    ' cursor throughout this mode.
                    Me.Cursor = Cursors.Default
                    Cmd12.Cursor = Cursors.Hand
                    Cmd12.ForeColor = Color.Blue
                    Cmd12.Text = Cmd12.Text
                    Timer1.Stop()
                    Timer1.Enabled = False
                    TimerClose = "Y"
                    MouseClickProcedore()
                End If
            End If
        End If

        If FlashObj = "RCRDITEMSEEK2" Then
            ' This mode uses a fixed limit of 20 counts instead of FlashSec.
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
                ' After the pointer has rested on TxtNbr4, focus moves there so the keys from
                ' SendKeyProcedure, selected by code "0002", reach that box.
                TxtNbr4.Focus()
                SendKeyCode = "0002"
                SendKeyProcedure()

            End If
        End If


        If FlashObj = "RCDCMD2MOUSEENTER" Then
            ' The limit here is 10 counts, and the odd counts 1, 3 and 5 use blue.
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = Color.Blue
                    ' The "/" operator gives a fractional result, so the shown seconds advance in
                    ' halves: count 3 displays 1.5.
                    LblExp20.Text = "滑鼠將於 20 秒 由系統來做 !!  " _
                        & CInt(TextFlash.Text) / 2 & " 秒"
                    Me.Cursor = Cursors.Hand
                    Cmd12.Text = "然後點我一下或等 20 秒 " & CInt(TextFlash.Text) / 2 & " 秒"
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                    Cmd12.Text = "然後點我一下或等 20 秒 " & CInt(TextFlash.Text) / 2 & " 秒"
                End If
            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Cmd12.Text = "輸某一訂單編號搜尋 "
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If


        If FlashObj = "DGD1GOTFOCUS" Then
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                    ' The pointer is moved only once, at count 6. The click follows on the tick
                    ' after count 10.
                    If TextFlash.Text = "6" Then
                        MouseMoveProcedure()
                    End If
                End If
            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If

        If FlashObj = "MOVETOCMD20" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    LblExp18.ForeColor = Color.Red
                    LblExp18.Text = LblExp18.Text
                    Me.Text = ""
                    Cmd20.Text = Cmd20.Text
                    ' Pointer movement here needs FlashSec of at least 17. The steps in
                    ' PkaddItemValue use 6, so for them only the colours and caption change.
                    If FlashSec >= 17 Then
                        MouseMoveProcedure()
                    End If

                Else
                    LblExp20.Visible = True
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    LblExp18.ForeColor = Color.Blue
                    LblExp18.Text = LblExp18.Text
                    ' The caption shows ticks left, for example 4 when FlashSec is 6 and the
                    ' counter is 2.
                    Me.Text = "系統將於 " & (FlashSec - CInt(TextFlash.Text)) & " 秒 後進下畫面 !!"
                    Cmd20.Text = Cmd20.Text

                    If FlashSec >= 17 Then
                        MouseMoveProcedure()
                    End If
                End If
            Else
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Cmd20.Cursor = Cursors.Hand
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If

        ' Unlike MOVETOCMD20, this mode moves the pointer on every count, whatever FlashSec is.
        If FlashObj = "MOVETOCMD21" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = Color.Red
                    Cmd21.Text = Cmd21.Text
                    MouseMoveProcedure()
                Else
                    LblExp20.ForeColor = Color.Blue
                    Me.Text = "系統將於 " & (FlashSec - CInt(TextFlash.Text)) & " 秒 後進下畫面 !!"
                    Cmd21.Text = Cmd21.Text
                    MouseMoveProcedure()
                End If
            Else
                Cmd21.Cursor = Cursors.Hand
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If

        If FlashObj = "PKITEMINPUT" Then
            ' This mode has no counter and does not stop the timer. MouseClickProcedore is called
            ' again on every tick until FlashObj changes or the timer is stopped elsewhere.
            MouseClickProcedore()
        End If

        If FlashObj = "FINISHED" Then
            If TextFlash.Text < FlashSec Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then

                    LblExp19.ForeColor = Color.Red
                    LblExp19.Text = LblExp19.Text
                    Me.Text = ""
                Else
                    LblExp19.ForeColor = Color.Blue
                    LblExp19.Text = LblExp19.Text
                    ' The caption appends the count so far, from 1 up to FlashSec, after the fixed
                    ' 20-second text.
                    Me.Text = "此程序將於  20 秒之後結束 !! " & CInt(TextFlash.Text) & "  秒"
                End If
            Else
                LblExp20.ForeColor = Color.Blue
                LblExp20.Text = LblExp20.Text
                LblExp19.ForeColor = Color.Red
                LblExp19.Text = LblExp19.Text
                ' The teardown runs in order. The timer stops before the form closes so no tick
                ' runs against a closed form, CloseRsConn runs while the form is still open, and
                ' EXPALL is shown last.
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                CloseRsConn()
                Me.Close()

                EXPALL.Show()
            End If
        End If

    End Sub

    Private Sub CmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdHelp.Click
        ' Stopping the timer first keeps the script from advancing or clicking while the help
        ' window is open.
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"
        ' Any Version other than "CN", including an empty one, selects the second folder.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        Help.ShowHelp(LblHelp, sHelpFile)
    End Sub
    ''' <summary>
    ''' Moves the real mouse pointer to a point chosen by FlashObj, given in this form's client
    ''' coordinates. If FlashObj matches none of the modes, pt01 keeps its previous value and the
    ''' pointer returns there.
    ''' </summary>
    Public Sub MouseMoveProcedure()
        ' The cursor is reset on each call, so the wait cursor appears only while PiQtRcdShow is
        ' active.
        Me.Cursor = Cursors.Default
        If FlashObj = "PiQtRcdShow" Then
            Me.Cursor = Cursors.WaitCursor
            ' The target slides with the counter, computed as (-300 + count*17, 300 - count*13)
            ' from Cmd12's corner. At count 1 it is 283 left and 287 below that corner, and at
            ' count 20 it is 40 right and 40 below, so the pointer glides up and right onto the
            ' button.
            pt01 = New System.Drawing.Point(Cmd12.Left - 300 + TextFlash.Text * 17, Cmd12.Top + 300 - TextFlash.Text * 13)
        End If
        If FlashObj = "RCRDITEMSEEK2" Then
            pt01 = New System.Drawing.Point(TxtNbr4.Left + 30, TxtNbr4.Top + 10)
        End If
        If FlashObj = "DGD1GOTFOCUS" Then
            ' Aims just past DGd1's row header and below its column header. It adds DGd1.Top but
            ' not DGd1.Left, so it follows only the grid's vertical position.
            pt01 = New System.Drawing.Point(Me.DGd1.RowHeadersWidth + 100, DGd1.Top + Me.DGd1.ColumnHeadersHeight + 5)

        End If
        If FlashObj = "MOVETOCMD20" Then
            Cmd20.Cursor = Cursors.Hand
            pt01 = New System.Drawing.Point(Cmd20.Left + 20, Cmd20.Top + 20)
        End If
        If FlashObj = "MOVETOCMD21" Then
            Cmd21.Cursor = Cursors.Hand
            pt01 = New System.Drawing.Point(Cmd21.Left + 20, Cmd21.Top + 20)
        End If
        ' Control Left and Top are relative to their parent, so this screen point lands on the
        ' control only when it sits directly on the form.
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        ' With the absolute flag (&H8000), mouse_event expects 0 to 65535 across the screen.
        ' Pixels are therefore scaled by the width and height of the screen containing the point:
        ' X 960 on a 1920-wide screen gives about 32767, the middle.
        x1 = pts1.X * 65535 / Screen1.Width
        y1 = pts1.Y * 65535 / Screen1.Height
        ' &H1 is the move flag. No button flags are passed, so the pointer moves without clicking.
        mouse_event(&H8000 + &H1, x1, y1, 0, 0)
    End Sub

End Class
