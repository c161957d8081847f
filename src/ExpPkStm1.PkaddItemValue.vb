' Fills the entry text boxes with fixed preset values and runs a guided demonstration on the form
' by flashing a label, moving and clicking the system mouse pointer and sending keystrokes.
' PkaddItemValue picks one of sixteen preset rows from PkItemTrn, but only while ExpTableStru.PINO
' matches one hard-coded value. Timer1_Tick advances a text counter in TextFlash for the step
' named in ExpBrarorexA.FlashObj and calls MouseMoveProcedure, MouseClickProcedore or
' SendKeyProcedure. Each of these reads FlashObj again to pick a target, and they share the pt01,
' pts1, Screen1, x1 and y1 fields on ExpBrarorexA. The two help handlers choose the explanation
' folder from ProSinMdl01.Version before opening a help file, and a finished step marks itself by
' setting ExpBrarorexA.TimerClose to "Y".
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each PkItemTrn value from 1 to 16 overwrites all three groups of boxes (Text20–Text27,
    ''' Text10–Text19 and Text110–Text117), so nothing from the previously shown row survives. Any
    ''' other PkItemTrn value, or a non-matching PINO, leaves every box untouched. The blocks are
    ''' separate If statements rather than ElseIf. At most one of them runs, because no block
    ''' changes PkItemTrn.
    ''' </summary>
    Public Sub PkaddItemValue()
        ' Trim means leading or trailing spaces in PINO do not prevent the match.
        If Trim(ExpTableStru.PINO) = "PI20171117" Then
            ' Rows 1–10, 12 and 16 put the hard-coded value in Text20 and a number in Text21. Rows
            ' 11, 13 and 14 blank those two boxes and instead put "CB" in Text16 and free-text
            ' notes in Text18 and Text19.
            If PkItemTrn = 1 Then
                Text20.Text = "PI20171117"
                Text21.Text = "1"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "1"
                Text11.Text = "5"
                Text12.Text = "20"
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "2.62"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            If PkItemTrn = 2 Then
                Text20.Text = "PI20171117"
                Text21.Text = "11"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "6"
                Text11.Text = ""
                Text12.Text = "10"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = "A"
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "12"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "10"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "9"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "50"
                Text13.Text = "25"
                Text14.Text = "26"
                Text15.Text = "2.4"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "3"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "7"
                Text11.Text = "16"
                Text12.Text = "50"
                Text13.Text = "17"
                Text14.Text = "18"
                Text15.Text = "3.2"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "4"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "17"
                Text11.Text = "22"
                Text12.Text = "50"
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.6"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "11"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "23"
                Text11.Text = ""
                Text12.Text = "20"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = "B"
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "12"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "10"
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.6"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "5"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "200"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "6"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "200"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "24"
                Text11.Text = "43"
                Text12.Text = ""
                Text13.Text = "12"
                Text14.Text = "14"
                Text15.Text = "3.2"
                Text16.Text = "CB"
                Text17.Text = ""
                ' The quantities inside these note strings are plain display text; nothing in this
                ' method parses them.
                Text18.Text = "Item No. 5 @10pcs/200pcs"
                Text19.Text = "Item No. 6 @10pcs/200pcs"
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "10"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = "50"
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "44"
                Text11.Text = "48"
                Text12.Text = ""
                Text13.Text = "8"
                Text14.Text = "9"
                Text15.Text = "2.1"
                Text16.Text = "CB"
                Text17.Text = ""
                Text18.Text = "FULL SET W/O HEAD GASKET"
                Text19.Text = "@10SETS/50SETS"
                '3rd line of data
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
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "49"
                Text11.Text = "50"
                Text12.Text = ""
                Text13.Text = "12"
                Text14.Text = "13"
                Text15.Text = "1.2"
                Text16.Text = "CB"
                Text17.Text = ""
                Text18.Text = "HEAD GASKET @25PCS/50PCS"
                Text19.Text = ""
                '3rd line of data
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
            End If
            ' Row 15 blanks all 26 boxes, producing an entirely empty row.
            If PkItemTrn = 15 Then
                Text20.Text = ""
                Text21.Text = ""
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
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
                Text20.Text = "PI20171117"
                Text21.Text = "7"
                Text22.Text = ""
                Text23.Text = ""
                Text24.Text = ""
                Text25.Text = ""
                Text26.Text = ""
                Text27.Text = ""
                '2nd line of data
                Text10.Text = "51"
                Text11.Text = ""
                Text12.Text = "100"
                Text13.Text = "18"
                Text14.Text = "19"
                Text15.Text = "1.2"
                Text16.Text = ""
                Text17.Text = ""
                Text18.Text = ""
                Text19.Text = ""
                '3rd line of data
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = ""
                ' Only row 16 also changes a control that is not a text box. It checks OptItem0,
                ' which Cmd120_Click later tests to decide where focus returns.
                OptItem0.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the guided demo. ExpBrarorexA.FlashObj picks the step, and TextFlash holds the tick count
    ''' as text. TextFlash must hold a number, because the comparisons and += convert it implicitly.
    ''' Each step flashes LblExp20 blue on a few odd early ticks and red on the others. On its last
    ''' tick the step stops the timer and sets TimerClose to "Y".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Every FlashObj value has its own If. The blocks do not overlap, because FlashObj holds a
        ' single value and none of the branches reassigns it. The counting steps read tick 1 first
        ' only when TextFlash starts at 0.
        If ExpBrarorexA.FlashObj = "PiQtRcdShowOLD" Then
            ' Starting from 0, this branch runs for ten ticks (counter 1 to 10). The eleventh tick
            ' finds 10, which is not below 10, and takes the Else branch that ends the step.
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                ' The label and Cmd12 turn blue on ticks 1, 3 and 5 and red on all others, so the
                ' flashing ends after tick 5 and both stay red. MouseMoveProcedure has no case for
                ' this FlashObj, so it sends the pointer to whatever pt01 was last stored.
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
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
                ' At the end, the hand cursor and the new Cmd12 caption leave the click to the
                ' user. This is the only counting step whose final branch neither clicks nor sends
                ' a key.
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Me.Cursor = Cursors.Hand
                Cmd12.ForeColor = Color.Blue
                Cmd12.Text = "現在請您點我一下 !!"
                ' Both Stop and Enabled = False halt the timer, and TimerClose = "Y" records on
                ' ExpBrarorexA that the step has ended.
                Timer1.Stop()
                Timer1.Enabled = False
                ExpBrarorexA.TimerClose = "Y"
            End If
        End If
        ' This step runs only while ShowOrNo01 is "1". For any other value, each tick does nothing
        ' here and the timer keeps firing.
        If ExpBrarorexA.FlashObj = "PiQtRcdShow" Then
            If ExpBrarorexA.ShowOrNo01 = "1" Then
                ' This step lasts twenty ticks, with blue only on ticks 1 and 3. On each tick,
                ' MouseMoveProcedure moves the pointer one step along a diagonal that passes close
                ' to Cmd12's corner at tick 10.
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
                    ' The final tick restores the form's normal cursor and gives Cmd12 a hand
                    ' cursor. It stops the timer before MouseClickProcedore clicks Cmd12, so this
                    ' timer cannot run the step again after the click.
                    Me.Cursor = Cursors.Default
                    Cmd12.Cursor = Cursors.Hand
                    Cmd12.ForeColor = Color.Blue
                    Cmd12.Text = Cmd12.Text
                    Timer1.Stop()
                    Timer1.Enabled = False
                    ExpBrarorexA.TimerClose = "Y"
                    MouseClickProcedore()
                End If
            End If
        End If
        ' This step counts ten ticks without moving the pointer and turns the captions into a
        ' countdown. CInt(TextFlash.Text) / 2 uses floating division, so tick 3 shows 1.5 and tick
        ' 10 shows 5. LblExp20 gets the countdown only on ticks 1, 3 and 5, so after tick 5 it
        ' stays at 2.5 while Cmd12's caption keeps counting.
        If ExpBrarorexA.FlashObj = "RCDCMD2MOUSEENTER" Then
            If TextFlash.Text < 10 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = "滑鼠將於 20 秒 由系統來做 !!  " + CStr(CInt(TextFlash.Text) / 2) + " 秒"
                    Me.Cursor = Cursors.Hand
                    Cmd12.Text = "然後點我一下或等 20 秒 " + CStr(CInt(TextFlash.Text) / 2) + " 秒"
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Me.Cursor = Cursors.Hand
                    Cmd12.Text = "然後點我一下或等 20 秒 " + CStr(CInt(TextFlash.Text) / 2) + " 秒"
                End If
            Else
                ' At the end, Cmd12 gets a new caption and a click is sent. MouseClickProcedore
                ' has no case for this FlashObj, so the click lands on the pt01 left by the
                ' previous step.
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Cmd12.Text = "輸某一訂單編號搜尋 "
                Me.Cursor = Cursors.Arrow
                Timer1.Stop()
                Timer1.Enabled = False
                ExpBrarorexA.TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If
        ' This step runs ten ticks, blue on 1, 3 and 5 and red otherwise. Only tick 6 moves the
        ' pointer into DGd1. The closing tick clicks that same point, because MouseClickProcedore
        ' computes it with the identical formula.
        If ExpBrarorexA.FlashObj = "DGD1GOTFOCUS" Then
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
                ExpBrarorexA.TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If
        ' This step has no counter and does not stop the timer. Every tick clicks CmdItemType
        ' again until FlashObj changes or the timer is stopped.
        If ExpBrarorexA.FlashObj = "PKITEMINPUT" Then
            MouseClickProcedore()
        End If
        ' This step runs twenty ticks, blue only on ticks 1 and 3. On every tick it keeps LblExp20
        ' and TxtNbr4 visible and parks the pointer on TxtNbr4.
        If ExpBrarorexA.FlashObj = "RCRDITEMSEEK2" Then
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
                ExpBrarorexA.TimerClose = "Y"
                ' Focus must reach TxtNbr4 before SendKeyProcedure runs, because SendKeys delivers
                ' the keystroke to whichever control has focus. Code "0002" selects the Enter key
                ' there.
                TxtNbr4.Focus()
                ExpBrarorexA.SendKeyCode = "0002"
                SendKeyProcedure()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any running demo step is stopped first, so the timer cannot move or click the pointer while
    ''' help is open. The folder chosen below goes into sStartupPath, but the file shown is the
    ''' existing sHelpFile, which this handler does not rebuild. It holds the last path assigned,
    ''' such as the one Cmd120_Click builds.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        Timer1.Stop()
        Timer1.Enabled = False
        ExpBrarorexA.TimerClose = "Y"
        ' Version "CN" selects the EXPCHS folder; every other value selects EXPCHT.
        If ProSinMdl01.Version = "CN" Then
            ExpBrarorexA.sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            ExpBrarorexA.sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        Help.ShowHelp(LblHelp, ExpBrarorexA.sHelpFile)
    End Sub
    ''' <summary>
    ''' Moves the system pointer, without clicking, to a point chosen by FlashObj. pt01 is built
    ''' from control Left and Top values and treated as a client point of this form by
    ''' PointToScreen. For a FlashObj with no case here, pt01 keeps its earlier value, so the
    ''' pointer goes back to that old point.
    ''' </summary>
    Public Sub MouseMoveProcedure()
        ' This wait cursor stays in place unless the RcrdItemSeek case below or the calling step
        ' replaces it.
        Me.Cursor = Cursors.WaitCursor
        If ExpBrarorexA.FlashObj = "PiQtRcdShow" Then
            ' The diagonal depends on the tick count n: x = Cmd12.Left - 300 + 31n and y =
            ' Cmd12.Top + 300 - 29n. So n = 1 gives (Left - 269, Top + 271), n = 10 gives (Left +
            ' 10, Top + 10) and n = 20 gives (Left + 320, Top - 280).
            ExpBrarorexA.pt01 = New Point(CInt(Cmd12.Left - 300 + CDbl(TextFlash.Text) * 31), CInt(Cmd12.Top + 300 - CDbl(TextFlash.Text) * 29))
        End If
        ' RcrdItemSeek targets the same TxtNbr4 point as RCRDITEMSEEK2, but also replaces the wait
        ' cursor with an arrow.
        If ExpBrarorexA.FlashObj = "RcrdItemSeek" Then
            Me.Cursor = Cursors.Arrow
            ExpBrarorexA.pt01 = New Point(TxtNbr4.Left + 30, TxtNbr4.Top + 10)
        End If
        If ExpBrarorexA.FlashObj = "RCRDITEMSEEK2" Then
            ExpBrarorexA.pt01 = New Point(TxtNbr4.Left + 30, TxtNbr4.Top + 10)
        End If
        If ExpBrarorexA.FlashObj = "DGD1GOTFOCUS" Then
            ' The target sits just inside DGd1's first data cell: 10 pixels past the row-header
            ' width and 5 pixels below the column headers.
            ExpBrarorexA.pt01 = New Point(DGd1.RowHeadersWidth + 10, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        ' With the absolute flag, mouse_event expects coordinates scaled to 0..65535 across the
        ' screen. The screen point is therefore divided by the width or height of the screen that
        ' contains it. For example, X = 960 on a 1920-pixel-wide screen gives 960 * 65535 / 1920 =
        ' 32767.5, which CInt rounds to the even 32768.
        ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X * 65535) / ExpBrarorexA.Screen1.Width)
        ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y * 65535) / ExpBrarorexA.Screen1.Height)
        ' &H8001 combines MOUSEEVENTF_ABSOLUTE (&H8000) with MOUSEEVENTF_MOVE (&H1), so this call
        ' only moves the pointer.
        ExpBrarorexA.mouse_event(&H8001, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
    End Sub
    ''' <summary>
    ''' Sends a complete left click at a point chosen by FlashObj, using the same screen scaling as
    ''' MouseMoveProcedure. For FlashObj values with no case here, such as RCDCMD2MOUSEENTER, the
    ''' click lands on the pt01 stored by an earlier call.
    ''' </summary>
    Public Sub MouseClickProcedore()
        If ExpBrarorexA.FlashObj = "PiQtRcdShow" Then
            ExpBrarorexA.pt01 = New Point(Cmd12.Left + 40, Cmd12.Top + 20)
        End If
        If ExpBrarorexA.FlashObj = "DGD1GOTFOCUS" Then
            ExpBrarorexA.pt01 = New Point(DGd1.RowHeadersWidth + 10, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        ' PKITEMINPUT and OPTITEMCHOOSE both target the same point on CmdItemType, 40 pixels right
        ' of and 20 pixels below its top-left corner.
        If ExpBrarorexA.FlashObj = "PKITEMINPUT" Then
            ExpBrarorexA.pt01 = New Point(CmdItemType.Left + 40, CmdItemType.Top + 20)
        End If
        If ExpBrarorexA.FlashObj = "OPTITEMCHOOSE" Then
            ExpBrarorexA.pt01 = New Point(CmdItemType.Left + 40, CmdItemType.Top + 20)
        End If
        ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X * 65535) / ExpBrarorexA.Screen1.Width)
        ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y * 65535) / ExpBrarorexA.Screen1.Height)
        ' &H8007 combines absolute (&H8000), move (&H1), left down (&H2) and left up (&H4). One
        ' call therefore moves the pointer and performs a complete left click at the target.
        ExpBrarorexA.mouse_event(&H8007, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
    End Sub
    ''' <summary>
    ''' Sends one keystroke to the focused control according to SendKeyCode: "0001" sends F1 and
    ''' "0002" sends Enter. Any other code sends no key.
    ''' </summary>
    Public Sub SendKeyProcedure()
        If ExpBrarorexA.SendKeyCode = "0001" Then
            SendKeys.Send("{F1}")
        End If
        If ExpBrarorexA.SendKeyCode = "0002" Then
            SendKeys.Send("{ENTER}")
        End If
        If TxtR1Show = "ODQTRCD" Then
        End If
    End Sub
    Private Sub Label210_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label210.Leave
    End Sub
    ''' <summary>
    ''' Opens a fixed .MHT explanation file under the version-specific folder, or shows a message
    ''' when the file is missing. In both cases it then returns focus to the checked OptItem
    ''' control.
    ''' </summary>
    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        Dim sTmpStr As String
        If ProSinMdl01.Version = "CN" Then
            ExpBrarorexA.sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            ExpBrarorexA.sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        ' Storing the path in sHelpFile also means a later CmdHelp_Click shows this same file.
        ExpBrarorexA.sHelpFile = ExpBrarorexA.sStartupPath & "\08PKADD\1PI20171117.MHT"
        ' Dir returns the file name when a matching normal file exists and an empty result when it
        ' does not. In that case the message box replaces the help window and the GoTo skips
        ' ShowHelp.
        sTmpStr = Dir(ExpBrarorexA.sHelpFile, vbNormal)
        If Trim(sTmpStr) = "" Then
            MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            GoTo Step_980
        End If
        Help.ShowHelp(LblHelp, ExpBrarorexA.sHelpFile)
Step_980:
        ' These are sequential Ifs rather than ElseIf. If several OptItem controls were checked,
        ' the last one tested would keep focus, because each Focus call takes it from the previous
        ' one.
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
