' Handles keyboard work on the row of text boxes Text80 to Text813 and a label-flashing timer for
' this form. The KeyPress handlers store the index of the typed-in box in the shared T1, which the
' single KeyDown handler reads. Para3 selects the mode: "DL" deletes a range of numbered item
' lines in Rs1 and renumbers the rest, and "WK" edits one worksheet item. In WK mode PageDown
' either refills the boxes for an ordered item or runs DoChangeFctyProcedure, which looks up MNBR
' in Rs8, recalculates the unit price and copies the results into the item fields before
' WorkSheetBaseShow redraws. Timer1_Tick counts ticks in TextFlash and alternates label colours
' until a limit, then stops itself and sets TimerClose.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Factory value last applied to the item; DoChangeFctyProcedure reloads the stored price from
    ''' NOWPRC only when Text80 differs from it, so committing the same value again keeps a
    ''' hand-typed price in Text82.
    ''' </summary>
    Dim WkFa As String
    ''' <summary>
    ''' Untyped; takes whatever OPFT held when the boxes of an ordered item are refilled on
    ''' PageDown.
    ''' </summary>
    Dim WkPft

    ''' <summary>
    ''' Each KeyPress handler stores its box's index in T1 (Text8N sets N), and the shared KeyDown
    ''' handler uses it to decide which box focus moves from.
    ''' </summary>
    Private Sub Text80_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text80.KeyPress
        T1 = 0
    End Sub

    Private Sub Text81_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text81.KeyPress
        T1 = 1
    End Sub

    Private Sub Text82_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text82.KeyPress
        T1 = 2
    End Sub

    Private Sub Text83_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text83.KeyPress
        T1 = 3
    End Sub

    Private Sub Text84_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text84.KeyPress
        T1 = 4
    End Sub

    Private Sub Text85_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text85.KeyPress
        T1 = 5
    End Sub

    Private Sub Text86_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text86.KeyPress
        T1 = 6
    End Sub

    Private Sub Text87_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text87.KeyPress
        T1 = 7
    End Sub

    Private Sub Text88_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text88.KeyPress
        T1 = 8
    End Sub

    Private Sub Text89_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text89.KeyPress
        T1 = 9
    End Sub

    Private Sub Text810_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text810.KeyPress
        T1 = 10
    End Sub

    Private Sub Text811_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text811.KeyPress
        T1 = 11
    End Sub


    Private Sub Text812_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text812.KeyPress
        T1 = 12
    End Sub

    Private Sub Text813_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text813.KeyPress
        T1 = 13
    End Sub

    ''' <summary>
    ''' One handler for all fourteen boxes; the Para3 value chooses between range deletion and
    ''' worksheet item editing.
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text813.KeyDown, Text812.KeyDown, Text811.KeyDown, Text810.KeyDown, Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, Text85.KeyDown, Text84.KeyDown, Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown
        T1 = T1
        If Para3 = "DL" Then
            ' In delete mode only Text80 (start line) and Text81 (end line) take part, so Return
            ' or Down just toggles focus between them.
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
                If T1 = 0 Then
                    Text81.Focus()
                End If
                If T1 = 1 Then
                    Text80.Focus()
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' Nothing happens unless both boxes hold numbers greater than zero.
                If IsNumeric(Text80.Text) And IsNumeric(Text81.Text) Then
                    ' Clamps the end line to the record count, so asking to delete 3 to 50 with 6
                    ' lines becomes 3 to 6.
                    If CDbl(Text81.Text) > Rs1.RecordCount Then
                        Text81.Text = Rs1.RecordCount
                    End If
                    If CDbl(Text80.Text) > 0 And CDbl(Text81.Text) > 0 Then
                        ' The end must not be below the start, so a single-line range such as
                        ' 4 to 4 deletes line 4.
                        If CDbl(Text81.Text) >= CDbl(Text80.Text) Then
                            ' Requery picks up earlier changes before seeking; if no record has
                            ' exactly the start number, Seek leaves the cursor at EOF and nothing
                            ' is deleted.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Text80.Text, SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then
                                ' Walks forward in ITMREC order, deleting each line until one
                                ' numbered above the end is reached or the table runs out.
                                While Rs1.Fields("ITMREC").Value <= CDbl(Text81.Text)
                                    Rs1.Delete()
                                    Rs1.MoveNext()
                                    If Rs1.EOF Then
                                        Exit While
                                    End If
                                End While
                                If Rs1.RecordCount > 0 Then
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.MoveFirst()
                                    GG = 1
                                    While Not Rs1.EOF
                                        Rs1.Fields("ITMREC").Value = GG
                                        Rs1.Update()
                                        Rs1.MoveNext()
                                        GG = GG + 1
                                    End While
                                    BeginShow = "Y"
                                    Para2 = "AM"
                                    LodrQtItemShow()
                                Else
                                    ' With every line deleted, the user is told no data remains,
                                    ' the connection is closed and this form gives way to EXPALL.
                                    MsgBox("已經沒有資料了 !!")
                                    CloseRsConn()
                                    Me.Close()
                                    EXPALL.Show()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If Para3 = "WK" Then
            ' Return moves to the next box and wraps from Text813 back to Text80; + binds tighter
            ' than &, so T1 = 9 builds the name Text810.
            If e.KeyCode = Keys.Return Then
                If T1 < 13 Then
                    Me.Controls.Item("Text8" & T1 + 1).Focus()
                Else
                    Text80.Focus()
                End If
            End If
            ' Down moves to the next box but stops at Text813 rather than wrapping.
            If e.KeyCode = Keys.Down Then
                If T1 < 13 Then
                    Me.Controls.Item("Text8" & T1 + 1).Focus()
                Else
                    Text813.Focus()
                End If
            End If
            ' Up moves to the previous box and stops at Text80.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls.Item("Text8" & T1 - 1).Focus()
                Else
                    Text80.Focus()
                End If
            End If

            If e.KeyCode = Keys.PageDown Then
                ' For an item already ordered (MPUMK "P") outside "AD" mode, the edit is refused
                ' and every box is refilled from the item fields and the shared rate values,
                ' discarding what was typed.
                If MPUMK = "P" And Para2 <> "AD" Then
                    MsgBox("已下單的 ITEM 不能於此修改 !")
                    Text80.Text = Text112.Text
                    WkFa = Text112.Text
                    ' A numeric, non-zero OPFT is shown through the "###.##" format; anything else
                    ' shows 0.
                    If IsNumeric(OPFT) And Not Trim(OPFT) = "0" Then
                        Text81.Text = CDbl(Format(OPFT, "###.##"))
                    Else
                        Text81.Text = 0
                    End If
                    WkPft = OPFT
                    Text82.Text = Text114.Text
                    Text83.Text = Text420.Text
                    Text84.Text = Text116.Text
                    Text85.Text = Text117.Text
                    Text86.Text = Text19.Text
                    Text87.Text = Text115.Text
                    Text88.Text = Text111.Text
                    Text89.Text = Text416.Text
                    Text810.Text = MQRAT
                    Text811.Text = MFRT
                    Text812.Text = Text10.Text
                    Text813.Text = ""
                    Text818.Text = Text118.Text
                    Text819.Text = Text119.Text

                Else
                    ' A blank start box skips the recalculation, so only the copy-back below runs.
                    If Not Trim(Text80.Text) = "" Then
                        DoChangeFctyProcedure()
                    End If
                    ' Copies the worksheet boxes back into the item fields, with Text82's price
                    ' going to both Text114 and Text113, before WorkSheetBaseShow redraws.
                    Text112.Text = Text80.Text
                    Text114.Text = Text82.Text
                    Text111.Text = Text88.Text
                    Text113.Text = Text82.Text
                    Text116.Text = Text84.Text
                    Text117.Text = Text85.Text
                    Text115.Text = Text87.Text
                    Text118.Text = Text818.Text
                    Text119.Text = Text819.Text
                    WorkSheetBaseShow()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Positions Rs9 on the worksheet record for MNBR and shows it; a blank MNBR does nothing.
    ''' </summary>
    Public Sub WorkSheetItemFind()
        If Not Trim(MNBR) = "" Then
            Rs9.Requery()
            Rs9.Index = "NBRFCTY"
            Rs9.Seek(MNBR, SeekEnum.adSeekFirstEQ)
            If Not Rs9.EOF Then
                ' The found record's NBR is handed to WorkSheetBaseShow through
                ' StatuPageBeginItem.
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                TxtR1Show = "WKSBASE"
                BeginShow = "N"
                WorkSheetBaseShow()
            Else
                ' When the number is not found, the user is told the worksheet lacks it and
                ' LodQtTextAdd runs instead.
                MsgBox("工作底稿沒有 " & MNBR & " 這個編號 !!")
                LodQtTextAdd()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads item fields from the Rs8 record for MNBR, recalculates the unit price into Text88,
    ''' then pushes the results into the item boxes and redraws.
    ''' </summary>
    Public Sub DoChangeFctyProcedure()

        MFA = Trim(Text80.Text)

        AdoFctyFile()
        ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' The lookup key is MNBR, not the typed Text80; Text80 only decides below whether the
        ' price is refreshed.
        Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then

            ' CDbl raises an exception if Text81 is not numeric, so the markup box must hold a
            ' number before PageDown.
            OPFT = CDbl(Text81.Text)
            ' Only a changed factory value replaces the price with the stored NOWPRC; otherwise
            ' the price already in Text82 is kept.
            If Not Trim(MFA) = Trim(WkFa) Then
                Text82.Text = Rs8.Fields("NOWPRC").Value
            Else
                Text82.Text = Text82.Text
            End If
            Text83.Text = Rs8.Fields("PDTE").Value
            Text84.Text = Rs8.Fields("QNTY").Value
            Text85.Text = Rs8.Fields("PACK").Value
            Text86.Text = Rs8.Fields("UNIT").Value
            Text87.Text = Rs8.Fields("MEA").Value
            Text88.Text = Text111.Text
            Text89.Text = ""
            Text818.Text = Rs8.Fields("NW").Value
            Text819.Text = Rs8.Fields("GW").Value


            ' MCAC picks the price formula, using price P from Text82, MEA from Text87 and the
            ' OPFT markup in percent. Example with P 100, MQRAT 5, OPFT 10, MFRT 2, MEA 3, MINS
            ' 0.01: case 1 gives 20 × 1.1 = 22, case 2 gives (22 + 6) × 1.01 = 28.28 and case 3
            ' gives 26 × 1.11 = 28.86.
            If MCAC = "1" Then
                MUP = CDbl(Text82.Text) / MQRAT * (1 + CDbl(OPFT) / 100)
            Else

                If MCAC = "2" Then
                    MUP = (CDbl(Text82.Text) / MQRAT * (1 + CDbl(OPFT) / 100) + (MFRT * CDbl(Text87.Text))) * (1 + MINS)
                Else
                    If MCAC = "3" Then
                        MUP = (CDbl(Text82.Text) / MQRAT + (MFRT * CDbl(Text87.Text))) * (1 + CDbl(OPFT) / 100 + MINS)
                    Else
                        ' Any other MCAC divides by one minus the markup and MINS, so the example
                        ' gives 26 / 0.89 ≈ 29.2135; the result stays positive only while OPFT/100
                        ' + MINS is below 1.
                        MUP = (CDbl(Text82.Text) / MQRAT + (MFRT * CDbl(Text87.Text))) / (1 - CDbl(OPFT) / 100 - MINS)
                    End If
                End If
            End If

            ' MDCI sets the decimal places (0, 1, 2 or 4, and 3 for anything else); Format rounds
            ' and CDbl drops trailing zeros, so at two places 28.80 displays as 28.8 and 29.2135
            ' as 29.21.
            If MDCI = "2" Then
                Text88.Text = CDbl(Format(CDbl(MUP), "####0.00"))
            Else
                If MDCI = "4" Then
                    Text88.Text = CDbl(Format(CDbl(MUP), "####0.0000"))
                Else
                    If MDCI = "1" Then
                        Text88.Text = CDbl(Format(CDbl(MUP), "####0.0"))
                    Else
                        If MDCI = "0" Then
                            Text88.Text = CDbl(Format(CDbl(MUP), "####0"))
                        Else
                            Text88.Text = CDbl(Format(CDbl(MUP), "####0.000"))
                        End If
                    End If

                End If
            End If
            ' Records this factory value in WkFa so that a repeat PageDown keeps the price, then
            ' mirrors the boxes into the item fields.
            Text112.Text = Text80.Text
            WkFa = Text80.Text
            OPFT = Text81.Text
            Text114.Text = Text82.Text
            Text111.Text = Text88.Text
            Text116.Text = Text84.Text
            Text117.Text = Text85.Text
            Text118.Text = Text818.Text
            Text119.Text = Text819.Text
            Text115.Text = Text87.Text
            Text111.Text = Text88.Text
            Text810.Text = MQRAT
            Text811.Text = MFRT
            Text812.Text = Text10.Text
            Text813.Text = ""
            WkTrns = "2"
            WorkSheetBaseShow()
        Else
            MsgBox("NOT FOUND ")
        End If
    End Sub

    ''' <summary>
    ''' Flashes a label once per tick and counts ticks in TextFlash; FlashObj selects the label and
    ''' focus pattern, and at its limit the timer stops itself and sets TimerClose to "Y".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If FlashObj = "InputPiQtNoCstm" Then
            ' TextFlash must hold a number. Counting from 0, ticks 1 to 5 alternate between blue
            ' with focus on Text30 for odd counts and red with focus on Text31 for even counts,
            ' and the sixth tick stops the timer.
            If CDbl(TextFlash.Text) < 5 Then
                TextFlash.Text = CDbl(TextFlash.Text) + 1
                ' The count is written back as text such as "3", so the string comparison against
                ' the odd numbers works.
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Text30.Focus()
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Text31.Focus()
                End If
            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                Text30.Focus()
            End If
        End If

        If FlashObj = "PiQtRcinput" Then
            ' Runs for ten ticks, with focus moving in pairs: Text31, Text33, Text33, Text35,
            ' Text35 and so on, because even counts add one before building the name.
            If CDbl(TextFlash.Text) < 10 Then
                TextFlash.Text = CDbl(TextFlash.Text) + 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    Me.Controls.Item("Text3" & CInt(TextFlash.Text)).Focus()
                    LblExp0.ForeColor = Color.Blue
                    LblExp0.Text = LblExp0.Text
                Else
                    Me.Controls.Item("Text3" & CInt(TextFlash.Text) + 1).Focus()
                    LblExp0.ForeColor = Color.Red
                    LblExp0.Text = LblExp0.Text
                End If
            Else
                ' After ten ticks the label is left blue instead of red and focus returns to
                ' Text30.
                LblExp0.ForeColor = Color.Blue
                LblExp0.Text = LblExp0.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                Text30.Focus()
            End If
        End If
        If FlashObj = "LodrQtNbrAdd" Then
            ' Same five-tick flash as the first mode, on LblExp20 only, without moving focus.
            If CDbl(TextFlash.Text) < 5 Then
                TextFlash.Text = CDbl(TextFlash.Text) + 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                End If
            Else
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
            End If
        End If
    End Sub

End Class
