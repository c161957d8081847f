' Fills a tutorial form's entry fields with preset values and runs a scripted demonstration that
' moves and clicks the mouse for the user. PkaddItemValue loads one of sixteen presets, chosen by
' PkItemTrn, into the text boxes when the current export record is PIC-PITEST. Each Timer1 tick
' advances a counter held in TextFlash and flashes LblExp20 and Cmd12 between blue and red.
' Depending on the shared FlashObj string, the tick calls MouseMoveProcedure to glide the pointer,
' then ends the step with MouseClickProcedore or SendKeyProcedure. Both mouse routines share pt01,
' pts1, Screen1, x1 and y1, so a mode with no branch of its own reuses the last target point. The
' help buttons open files under a folder chosen by Version and then return focus to the checked
' OptItem option.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads preset values into the 26 entry fields for tutorial step PkItemTrn, but only when the
    ''' trimmed PINO of ExpTableStru is PIC-PITEST. Any other PINO, or a PkItemTrn outside 1 to 16,
    ''' leaves the form unchanged. Every preset block writes all 26 fields, so moving from one step
    ''' to another never leaves values from the previous step behind.
    ''' </summary>
    Public Sub PkaddItemValue()
        If Trim$(ExpTableStru.PINO) = "PIC-PITEST" Then
            '1885 to 1904
            If PkItemTrn = 1 Then
                Text20.Text = "PIC-PITEST"
                ' Text20 takes the PINO name and Text21 a step-specific number; both stay blank in
                ' steps 11, 13, 14 and 15.
                Text21.Text = "1"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "1"
                Text11.Text = "5" '規1-1單價
                Text12.Text = "20" '最大數量
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "2.62"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            ' Step 2 leaves Text11 and the Text13 to Text15 group empty and puts a single letter
            ' in Text16 instead; step 7 follows the same pattern with B.
            If PkItemTrn = 2 Then
                '1907~
                Text20.Text = "PIC-PITEST"
                Text21.Text = "11"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "6"
                Text11.Text = ""
                Text12.Text = "10" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = "A"
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 3 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "12"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "10" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 4 Then
                'T1912-
                Text20.Text = "PIC-PITEST"
                Text21.Text = "9"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "50" '最大數量
                Text13.Text = "25"
                Text14.Text = "26"
                Text15.Text = "2.4"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 5 Then
                'T1915-19
                Text20.Text = "PIC-PITEST"
                Text21.Text = "3"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "7" '品項
                Text11.Text = "16"
                Text12.Text = "50" '最大數量
                Text13.Text = "17"
                Text14.Text = "18"
                Text15.Text = "3.2"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 6 Then
                'T1918-22
                Text20.Text = "PIC-PITEST"
                Text21.Text = "4"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "17" '品項
                Text11.Text = "22"
                Text12.Text = "50" '最大數量
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.6"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 7 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "11"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "23" '品項
                Text11.Text = ""
                Text12.Text = "20" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = "B"
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 8 Then
                'T1923-30
                Text20.Text = "PIC-PITEST"
                Text21.Text = "12"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "10" '最大數量
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.6"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 9 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "5"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "200" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 10 Then
                Text20.Text = "PIC-PITEST"
                Text21.Text = "6"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "200" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 11 Then
                ' Step 11 blanks the name, Text21 and Text12, and instead writes the code CB to
                ' Text16 and free-form remark lines to Text18 and Text19; steps 13 and 14 use the
                ' same layout.
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "24" '品項
                Text11.Text = "43"
                Text12.Text = "" '最大數量
                Text13.Text = "12"
                Text14.Text = "14"
                Text15.Text = "3.2"
                Text16.Text = "CB"
                Text17.Text = ""
                Text18.Text = "Item No. 5 @10pcs/200pcs"
                Text19.Text = "Item No. 6 @10pcs/200pcs"
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 12 Then
                'T1935-40
                Text20.Text = "PIC-PITEST"
                Text21.Text = "10"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = "50" '最大數量
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 13 Then
                'T1937-42
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "44" '品項
                Text11.Text = "48"
                Text12.Text = "" '最大數量
                Text13.Text = "8"
                Text14.Text = "9"
                Text15.Text = "2.1"
                Text16.Text = "CB"
                Text17.Text = ""
                Text18.Text = "FULL SET W/O HEAD GASKET"
                Text19.Text = "@10SETS/50SETS"
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 14 Then
                'T1943-44
                Text20.Text = ""  '滯銷品
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "49" '品項
                Text11.Text = "50"
                Text12.Text = "" '最大數量
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.2"
                Text16.Text = "CB"
                Text17.Text = ""
                Text18.Text = "HEAD GASKET @25PCS/50PCS"
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 15 Then
                '空白
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "" '品項
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 16 Then
                '1957~
                Text20.Text = "PIC-PITEST"
                Text21.Text = "7"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                Text10.Text = "51"
                Text11.Text = ""
                Text12.Text = "100" '最大數量
                Text13.Text = "18"
                Text14.Text = "19"
                Text15.Text = "1.2"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
                ' Step 16 is the only preset that also changes a control outside the text fields,
                ' selecting OptItem0.
                OptItem0.Checked = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs one frame of the animation chosen by FlashObj. TextFlash serves as the frame counter
    ''' and must hold a numeric string, because the loose conversions compare it with a number and
    ''' add 1 to it, then write the sum back as text, so "0" becomes "1". Each mode counts up to its
    ''' limit while flashing. On the tick after the limit is reached, it stops Timer1, sets
    ''' TimerClose to Y and performs its final action.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If FlashObj = "PiQtRcdShow" Then
            ' PiQtRcdShow runs only while ShowOrNo01 is "1". Otherwise this mode does nothing on
            ' the tick, and the timer keeps running.
            If ShowOrNo01 = "1" Then
                ' Starting from 0, ticks 1 through 20 raise the counter to 20 and move the pointer
                ' one step each. The 21st tick takes the Else branch and ends the demonstration.
                If TextFlash.Text < 20 Then
                    TextFlash.Text += 1
                    ' Only frames 1 and 3 are blue, and every other frame up to 20 is red, so the
                    ' colours alternate briefly at the start and then stay red.
                    If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                        LblExp20.ForeColor = System.Drawing.Color.Blue
                        '------------- opr-0001
                        LblExp20.Text = LblExp20.Text
                        Cmd12.ForeColor = System.Drawing.Color.Blue
                        Cmd12.Text = Cmd12.Text
                        '-------------- opr-0001 end
                        MouseMoveProcedure()
                    Else
                        LblExp20.ForeColor = System.Drawing.Color.Red
                        '------------- opr-0001
                        LblExp20.Text = LblExp20.Text
                        Cmd12.ForeColor = System.Drawing.Color.Red
                        Cmd12.Text = Cmd12.Text

                        '-------------- opr-0001 end
                        MouseMoveProcedure()
                    End If
                Else
                    ' On the final frame the form cursor is restored, and Cmd12 gets a hand cursor
                    ' and blue text before the timer stops and the button is clicked.
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    '-------------- opr-0001 end
                    Me.Cursor = Cursors.Default '滑鼠回復預設值
                    Cmd12.Cursor = Cursors.Hand
                    Cmd12.ForeColor = System.Drawing.Color.Blue
                    '------------- opr-0001
                    Cmd12.Text = Cmd12.Text
                    '-------------- opr-0001 end
                    Timer1.Stop()
                    Timer1.Enabled = False
                    ' TimerClose is set before the simulated click, so whatever the click triggers
                    ' runs with Timer1 already stopped and the flag already at Y.
                    TimerClose = "Y"
                    ' The click lands at Cmd12.Left + 40, Cmd12.Top + 20, 20 pixels above where
                    ' the last move frame left the pointer.
                    MouseClickProcedore()
                End If
            End If
        End If
        ' RCRDITEMSEEK2 makes LblExp20 and TxtNbr4 visible on every frame, so they appear even if
        ' they were hidden when the timer started.
        If FlashObj = "RCRDITEMSEEK2" Then

            ' Unlike PiQtRcdShow, this mode has no ShowOrNo01 check. Frames 1 and 3 are blue, the
            ' rest are red, and every frame re-aims the pointer at TxtNbr4.
            If TextFlash.Text < 20 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.Visible = True
                    TxtNbr4.Visible = True
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    '-------------- opr-0001 end
                    MouseMoveProcedure()
                Else
                    LblExp20.Visible = True
                    TxtNbr4.Visible = True
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    '-------------- opr-0001 end
                    MouseMoveProcedure()
                End If
            Else
                LblExp20.Visible = True
                TxtNbr4.Visible = True
                LblExp20.ForeColor = System.Drawing.Color.Red
                '------------- opr-0001
                LblExp20.Text = LblExp20.Text
                '-------------- opr-0001 end
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' TxtNbr4 must have focus before the key is queued, because SendKeys delivers the
                ' Enter key to whichever control is active.
                TxtNbr4.Focus()
                ' Code 0002 selects the Enter key in SendKeyProcedure, which also copies
                ' ShowOrNo01 into BB1 when TxtR1Show is ODQTRCD.
                SendKeyCode = "0002"
                SendKeyProcedure()
            End If
        End If
        ' RCDCMD2MOUSEENTER runs 10 counted frames and never moves the pointer itself. It only
        ' updates the countdown text and the cursor, then clicks at the end.
        If FlashObj = "RCDCMD2MOUSEENTER" Then
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                ' On frames 1, 3 and 5 the label is rewritten with half the counter value, so
                ' frame 3 shows 1.5, because / always gives a fractional result.
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    '------------- opr-0001
                    LblExp20.Text = "滑鼠將於 20 秒 由系統來做 !!  " & CInt(TextFlash.Text) / 2 & " 秒"
                    Me.Cursor = Cursors.Hand
                    Cmd12.Text = "然後點我一下或等 20 秒 " & CInt(TextFlash.Text) / 2 & " 秒"
                    '-------------- opr-0001 end
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                    ' On even frames and on frames 7 to 10, the label keeps its last text and only
                    ' Cmd12's caption is refreshed with the same half-count.
                    Cmd12.Text = "然後點我一下或等 20 秒 " & CInt(TextFlash.Text) / 2 & " 秒"
                    '-------------- opr-0001 end
                End If
            Else
                LblExp20.ForeColor = System.Drawing.Color.Red
                '------------- opr-0001
                LblExp20.Text = LblExp20.Text
                ' Cmd12's normal caption and the arrow cursor are restored before the simulated
                ' click.
                Cmd12.Text = "輸某一訂單編號搜尋 "
                Me.Cursor = Cursors.Arrow
                '-------------- opr-0001 end

                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                ' MouseClickProcedore has no branch for RCDCMD2MOUSEENTER, so this click goes to
                ' whatever point the last mouse routine left in pt01.
                MouseClickProcedore()
            End If
        End If
        ' DGD1GOTFOCUS moves the pointer only once, on frame 6, to a spot over DGd1. On the tick
        ' after the counter reaches 10, it clicks that same spot.
        If FlashObj = "DGD1GOTFOCUS" Then
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    '-------------- opr-0001 end
                    Me.Cursor = Cursors.Hand
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    '------------- opr-0001
                    LblExp20.Text = LblExp20.Text
                    '-------------- opr-0001 end
                    Me.Cursor = Cursors.Hand
                    ' Checking for exactly 6 makes the move happen on one frame instead of on
                    ' every red frame.
                    If TextFlash.Text = "6" Then
                        MouseMoveProcedure()
                    End If
                End If
            Else
                LblExp20.ForeColor = System.Drawing.Color.Red
                '------------- opr-0001
                LblExp20.Text = LblExp20.Text
                '-------------- opr-0001 end
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If
        If FlashObj = "PiNbrChs" Then
        End If
    End Sub
    ''' <summary>
    ''' Stops any running demonstration first, so no further ticks move or click the mouse while
    ''' help is open. sHelpFile is not rebuilt here: this opens whatever path was last assigned to
    ''' the shared field, for example by Cmd119 or Cmd120.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"
        ' Version CN selects the EXPCHS folder, and any other value falls back to EXPCHT.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        Help.ShowHelp(LblHelp, sHelpFile)
    End Sub
    ''' <summary>
    ''' Computes a target point for the current FlashObj in form client coordinates, converts it to
    ''' screen coordinates and moves the pointer there without clicking. The cursor is reset to
    ''' Default first, so only PiQtRcdShow ends with the wait cursor. For any other FlashObj, pt01
    ''' keeps its previous value and the pointer goes back to that old point.
    ''' </summary>
    Public Sub MouseMoveProcedure()
        Me.Cursor = Cursors.Default
        If FlashObj = "PiQtRcdShow" Then
            Me.Cursor = Cursors.WaitCursor
            ' The target slides along a line toward Cmd12. With n as the frame counter, x = Left -
            ' 300 + 17n and y = Top + 300 - 13n, so frame 1 gives (Left - 283, Top + 287) and
            ' frame 20 gives (Left + 40, Top + 40).
            pt01 = New Point(Cmd12.Left - 300 + TextFlash.Text * 17, Cmd12.Top + 300 - TextFlash.Text * 13)
        End If
        If FlashObj = "RCRDITEMSEEK2" Then
            ' The pointer goes 30 pixels right and 10 down from TxtNbr4's top-left corner.
            pt01 = New Point(TxtNbr4.Left + 30, TxtNbr4.Top + 10)
        End If
        If FlashObj = "DGD1GOTFOCUS" Then
            ' x is RowHeadersWidth + 100, measured from the form's left edge since DGd1.Left is
            ' not added. y is 5 pixels below the bottom of the grid's column header.
            pt01 = New Point(DGd1.RowHeadersWidth + 100, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        ' The absolute mouse event needs screen pixels, so the client point is converted with
        ' PointToScreen.
        pts1 = Me.PointToScreen(pt01)
        'Convert the screen coords to (0-65535)
        Screen1 = System.Windows.Forms.Screen.GetBounds(pts1)
        ' Absolute mouse coordinates span 0 to 65535 across the screen that contains the point. On
        ' a 1920-pixel-wide screen, x = 960 maps to 960 * 65535 / 1920 = 32767.5, the middle.
        x1 = pts1.X * 65535 / Screen1.Width
        y1 = pts1.Y * 65535 / Screen1.Height
        'Move the mouse to the given location (MOVE Or ABSOLUTE)
        mouse_event(&H8001, x1, y1, 0, 0)
    End Sub
    ''' <summary>
    ''' Uses the same conversion as MouseMoveProcedure, but the event also presses and releases the
    ''' left button, so the control under the target gets a real click. The button targets sit 40
    ''' pixels right and 20 down from the control's top-left corner. No branch here sets a point for
    ''' RCRDITEMSEEK2 or RCDCMD2MOUSEENTER, so for those the click uses pt01 as last set.
    ''' </summary>
    Public Sub MouseClickProcedore()
        If FlashObj = "PiQtRcdShow" Then
            pt01 = New Point(Cmd12.Left + 40, Cmd12.Top + 20)
        End If
        If FlashObj = "DGD1GOTFOCUS" Then
            ' The cursor is reset before the grid click, replacing the hand cursor the
            ' DGD1GOTFOCUS frames had set.
            Me.Cursor = Cursors.Default
            pt01 = New Point(DGd1.RowHeadersWidth + 100, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        If FlashObj = "PKITEMINPUT" Then
            ' PKITEMINPUT clicks CmdItemType at the same 40 by 20 offset used for Cmd12.
            pt01 = New Point(CmdItemType.Left + 40, CmdItemType.Top + 20)
        End If
        pts1 = Me.PointToScreen(pt01)
        'Convert the screen coords to (0-65535)
        Screen1 = System.Windows.Forms.Screen.GetBounds(pts1)
        x1 = pts1.X * 65535 / Screen1.Width
        y1 = pts1.Y * 65535 / Screen1.Height
        'Move the mouse to the given location and click (MOVE Or ABSOLUTE Or LEFTDOWN Or LEFTUP)
        mouse_event(&H8007, x1, y1, 0, 0)
    End Sub
    ''' <summary>
    ''' Turns SendKeyCode into a keystroke queued to the active window with SendKeys.Send; codes
    ''' other than 0001 and 0002 send nothing. Send does not wait for the key to be processed, so
    ''' the keystroke is handled after control returns to the message loop.
    ''' </summary>
    Public Sub SendKeyProcedure()
        If SendKeyCode = "0001" Then
            SendKeys.Send("{F1}")
        End If
        If SendKeyCode = "0002" Then
            SendKeys.Send("{Enter}")
            ' After Enter is queued, and only when TxtR1Show is ODQTRCD, the current ShowOrNo01 is
            ' copied into BB1.
            If TxtR1Show = "ODQTRCD" Then
                BB1 = ShowOrNo01
            End If
        End If
    End Sub

    Private Sub Label210_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label210.Leave

    End Sub
    ''' <summary>
    ''' Opens the help file 1PIC-PITEST.MHT from the folder chosen by Version, or shows a message
    ''' when the file is absent, then gives focus back to the checked option button. The path is
    ''' stored in the shared sHelpFile, so a later CmdHelp click opens this same file.
    ''' </summary>
    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click

        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        sHelpFile = sStartupPath & "\08PKADD\1PIC-PITEST.MHT"
        ' Dir returns an empty string when no file matches the path, which is how a missing help
        ' file is detected.
        If Trim(Dir(sHelpFile)) = "" Then
            MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile)
        End If

        ' The checks run from 0 to 8, so if more than one option were checked, the last one
        ' reached keeps focus. If none is checked, focus stays where ShowHelp left it.
        If OptItem0.Checked = True Then
            OptItem0.Focus()
        End If
        If OptItem1.Checked = True Then
            OptItem1.Focus()
        End If
        If OptItem2.Checked = True Then
            OptItem2.Focus()
        End If
        If OptItem3.Checked = True Then
            OptItem3.Focus()
        End If
        If OptItem4.Checked = True Then
            OptItem4.Focus()
        End If
        If OptItem5.Checked = True Then
            OptItem5.Focus()
        End If
        If OptItem6.Checked = True Then
            OptItem6.Focus()
        End If
        If OptItem7.Checked = True Then
            OptItem7.Focus()
        End If
        If OptItem8.Checked = True Then
            OptItem8.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Works like Cmd120 but for PIC-PITESTINV.MHT. Both handlers leave sHelpFile pointing at the
    ''' file they built, so CmdHelp opens whichever of the two was clicked last.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd119.Click

        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        sHelpFile = sStartupPath & "\08PKADD\PIC-PITESTINV.MHT"
        If Trim(Dir(sHelpFile)) = "" Then
            MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile)
        End If

        If OptItem0.Checked = True Then
            OptItem0.Focus()
        End If
        If OptItem1.Checked = True Then
            OptItem1.Focus()
        End If
        If OptItem2.Checked = True Then
            OptItem2.Focus()
        End If
        If OptItem3.Checked = True Then
            OptItem3.Focus()
        End If
        If OptItem4.Checked = True Then
            OptItem4.Focus()
        End If
        If OptItem5.Checked = True Then
            OptItem5.Focus()
        End If
        If OptItem6.Checked = True Then
            OptItem6.Focus()
        End If
        If OptItem7.Checked = True Then
            OptItem7.Focus()
        End If
        If OptItem8.Checked = True Then
            OptItem8.Focus()
        End If

    End Sub
End Class
