' Handles the keyboard and timer behaviour of a quotation item form. A shared KeyDown handler on
' the fourteen Text8 fields branches on Para3: "AD" adds, "DL" deletes a range of item rows and
' "WK" edits a working-sheet row. Working-sheet edits go from the Text8 fields through
' DoChangeFctyProcedure, which looks up the record in Rs8 and recomputes the unit price. The
' result is copied into the stored Text1xx fields and shown by WorkSheetBaseShow. Timer1 blinks a
' label for a number of ticks chosen by FlashObj, and the help button stops that timer and opens a
' page chosen by HelpCode.
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each KeyPress handler stores only its own field index in T1, from 0 for Text80 up to 13 for
    ''' Text813.
    ''' </summary>
    Private Sub Text80_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text80.KeyPress
        T1 = 0
    End Sub

    Private Sub Text81_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text81.KeyPress
        T1 = 1
    End Sub

    Private Sub Text82_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text82.KeyPress
        T1 = 2
    End Sub

    Private Sub Text83_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text83.KeyPress
        T1 = 3
    End Sub

    Private Sub Text84_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text84.KeyPress
        T1 = 4
    End Sub

    Private Sub Text85_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text85.KeyPress
        T1 = 5
    End Sub

    Private Sub Text86_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text86.KeyPress
        T1 = 6
    End Sub

    Private Sub Text87_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text87.KeyPress
        T1 = 7
    End Sub

    Private Sub Text88_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text88.KeyPress
        T1 = 8
    End Sub

    Private Sub Text89_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text89.KeyPress
        T1 = 9
    End Sub

    Private Sub Text810_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text810.KeyPress
        T1 = 10
    End Sub

    Private Sub Text811_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text811.KeyPress
        T1 = 11
    End Sub

    Private Sub Text812_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text812.KeyPress
        T1 = 12
    End Sub

    Private Sub Text813_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text813.KeyPress
        T1 = 13
    End Sub


    ''' <summary>
    ''' One handler serves all fourteen fields. T1 is the field index 0 to 13, set by the
    ''' KeyPress handlers and again here from the sender, since arrow keys raise no KeyPress.
    ''' </summary>
    Private Sub Text80_KeyDown(sender As Object, e As KeyEventArgs) Handles _
    Text80.KeyDown, Text81.KeyDown, Text82.KeyDown, Text83.KeyDown, Text84.KeyDown, _
    Text85.KeyDown, Text86.KeyDown, Text87.KeyDown, Text88.KeyDown, Text89.KeyDown, Text810.KeyDown, Text811.KeyDown, Text812.KeyDown, Text813.KeyDown

        ' Mid from the sixth character skips the "Text8" prefix, so "Text812" yields 12; this
        ' depends on every handled control keeping that naming.
        T1 = CInt(Mid(CType(sender, System.Windows.Forms.Control).Name, 6))

        ' In add mode, Enter (key code 13) or Down from any of the fields hands the row to
        ' PiaddOnlyFCTYnbr.
        If Para3 = "AD" Then
            If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then
                PiaddOnlyFCTYnbr()
            End If
        End If

        ' Delete mode treats Text80 as the first and Text81 as the last ITMREC number to remove;
        ' Enter or Down only toggles focus between those two fields.
        If Para3 = "DL" Then

            If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then

                If T1 = 0 Then
                    Text81.Focus()
                End If
                If T1 = 1 Then
                    Text80.Focus()
                End If

            End If

            If e.KeyCode = Keys.PageDown Then

                ' PageDown deletes only when both bounds are numeric. An end above the record
                ' count is lowered to it, so 9 with 6 rows becomes 6.
                If IsNumeric(Text80.Text) = True And IsNumeric(Text81.Text) = True Then

                    If Text81.Text > Rs1.RecordCount Then
                        Text81.Text = Rs1.RecordCount
                    End If

                    If Text80.Text > 0 And Text81.Text > 0 Then

                        ' The start must not be above the end, so equal numbers delete that one row.
                        If CDbl(Text81.Text) >= CDbl(Text80.Text) Then

                            ' The recordset is requeried, then Seek on the ITMREC index positions
                            ' at the start number. When no row carries exactly that number, the
                            ' cursor is at EOF and nothing is deleted.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Text80.Text)

                            If Rs1.EOF = False Then

                                ' Rows are removed in index order until the first ITMREC above the
                                ' end number or the end of the recordset.
                                While Rs1.Fields("ITMREC").Value <= CDbl(Text81.Text)

                                    Rs1.Delete()
                                    Rs1.MoveNext()

                                    If Rs1.EOF = True Then
                                        Exit While
                                    End If

                                End While


                                ' The remaining rows are renumbered 1, 2, 3 and so on in index
                                ' order, so ITMREC has no gaps. For example, rows 1 to 5 with 2 to
                                ' 3 deleted leave 1, 4, 5, which become 1, 2, 3.
                                If Rs1.RecordCount > 0 Then

                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.MoveFirst()
                                    GG = 1
                                    While Rs1.EOF = False

                                        Rs1.Fields("ITMREC").Value = GG
                                        Rs1.Update()
                                        Rs1.MoveNext()
                                        GG = GG + 1
                                    End While

                                    ' BeginShow and Para2 are set before LodrQtItemShow is called,
                                    ' so they must stay ahead of that call.
                                    BeginShow = "Y"
                                    Para2 = "AM"
                                    LodrQtItemShow()


                                Else
                                    ' With no rows left, a message is shown, CloseRsConn runs,
                                    ' this form closes and EXPALL is shown.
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

        ' Working-sheet mode moves between the fourteen fields, and PageDown either commits or
        ' rejects the edited row.
        If Para3 = "WK" Then   'WORKING SHEET

            If e.KeyCode = Keys.Enter Then
                If T1 < 13 Then
                    ' & binds looser than +, so T1 + 1 is added before concatenation, and T1 = 9
                    ' gives "Text810". Enter wraps from the last field to Text80, whereas Down
                    ' below stops at Text813.
                    Controls("Text8" & T1 + 1).Focus()
                Else
                    Text80.Focus()
                End If

            End If

            If e.KeyCode = Keys.Down Then
                If T1 < 13 Then
                    Controls("Text8" & T1 + 1).Focus()
                Else
                    Text813.Focus()
                End If
            End If

            ' Up stops at Text80 instead of wrapping.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text8" & T1 - 1).Focus()
                Else
                    Text80.Focus()
                End If

            End If


            If e.KeyCode = Keys.PageDown Then

                ' An item with MPUMK "P" cannot be edited here unless Para2 is "AD". Its Text8
                ' fields are refilled from the stored Text1xx fields, OPFT, MQRAT and MFRT,
                ' discarding what was typed.
                If MPUMK = "P" And Para2 <> "AD" Then
                    MsgBox("已下單的 ITEM 不能於此修改 !")
                    Text80.Text = Text112.Text
                    WkFa = Text112.Text
                    ' A numeric, non-zero OPFT is shown through a two-decimal format; anything
                    ' else shows 0.
                    If IsNumeric(OPFT) = True And Trim(OPFT) <> "0" Then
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

                    ' A non-blank supplier runs DoChangeFctyProcedure first, which recomputes and
                    ' copies the row itself. The copy below then runs either way, so
                    ' WorkSheetBaseShow runs twice when a supplier is given.
                    If Trim(Text80.Text) <> "" Then
                        '檢查有無此供應商存在
                        DoChangeFctyProcedure()
                    End If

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
    ''' Looks up MNBR in Rs9 through the NBRFCTY index and does nothing when MNBR is blank. When
    ''' found, the record's NBR becomes StatuPageBeginItem and the base view is shown with BeginShow
    ''' "N". Otherwise a message names the missing number and LodQtTextAdd runs.
    ''' </summary>
    Public Sub WorkSheetItemFind()

        If Trim(MNBR) <> "" Then


            Rs9.Requery()
            Rs9.Index = "NBRFCTY"
            Rs9.Seek(MNBR)
            If Rs9.EOF = False Then
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                TxtR1Show = "WKSBASE"
                BeginShow = "N"
                WorkSheetBaseShow()
            Else
                MsgBox("工作底稿沒有 " & MNBR & " 這個編號 !!")
                LodQtTextAdd()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads a working-sheet row for the supplier in Text80 and recomputes its unit price. The
    ''' seek on Rs8 uses MNBR on the NBR index, not the supplier code. MFA keeps the trimmed
    ''' supplier only to compare it with WkFa, the supplier last committed.
    ''' </summary>
    Public Sub DoChangeFctyProcedure()

        MFA = Trim(Text80.Text)
        AdoFctyFile()
        ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        Rs8.Seek(MNBR)

        If Rs8.EOF = False Then

            ' OPFT is read from Text81 and used as a percentage below; CDbl raises an error if
            ' that text is not numeric.
            OPFT = CDbl(Text81.Text)

            ' Only a changed supplier replaces the price with the record's NOWPRC; the same
            ' supplier keeps the price typed in Text82.
            If Trim(MFA) <> Trim(WkFa) Then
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

            ' MCAC selects the price formula. It combines price P from Text82, rate MQRAT,
            ' percentage OPFT, freight MFRT times the measure in Text87, and MINS as a fraction.
            ' With formula "1", P 298, MQRAT 29.8 and OPFT 10 give 298 / 29.8 × 1.1 = 11.
            If MCAC = "1" Then
                MUP = CDbl(Text82.Text) / MQRAT * (1 + CDbl(OPFT) / 100)
            ElseIf MCAC = "2" Then
                ' Formula "2" adds freight after the markup and then applies MINS to the whole
                ' sum.
                MUP = ((CDbl(Text82.Text) / MQRAT * (1 + CDbl(OPFT) / 100)) + (MFRT * CDbl(Text87.Text))) * (1 + MINS)
            ElseIf MCAC = "3" Then
                ' Formula "3" adds freight before a combined markup of OPFT percent plus MINS.
                MUP = (CDbl(Text82.Text) / MQRAT + (MFRT * CDbl(Text87.Text))) * (1 + CDbl(OPFT) / 100 + MINS)
            Else
                ' Any other MCAC divides by the margin left after OPFT percent and MINS. P 298,
                ' MQRAT 29.8, MFRT 2, measure 0.5, OPFT 10 and MINS 0 give 11 / 0.9 ≈ 12.22.
                MUP = (CDbl(Text82.Text) / MQRAT + (MFRT * CDbl(Text87.Text))) / (1 - CDbl(OPFT) / 100 - MINS)
            End If

            ' MDCI sets the decimals of the shown price: "0", "1", "2" or "4", and three for any
            ' other value. Format rounds and CDbl then drops trailing zeros, so 12.2222 with "2"
            ' shows 12.22, and 12.2 shows 12.2, not 12.20.
            If MDCI = "2" Then
                Text88.Text = CDbl(Format(CDbl(MUP), "####0.00"))

            ElseIf MDCI = "4" Then
                Text88.Text = CDbl(Format(CDbl(MUP), "####0.0000"))

            ElseIf MDCI = "1" Then
                Text88.Text = CDbl(Format(CDbl(MUP), "####0.0"))

            ElseIf MDCI = "0" Then
                Text88.Text = CDbl(Format(CDbl(MUP), "####0"))

            Else
                Text88.Text = CDbl(Format(CDbl(MUP), "####0.000"))

            End If

            ' The recomputed row is copied into the stored fields and WkFa, so a later PageDown
            ' with the same supplier keeps this price.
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
    ''' FlashObj selects which blink runs, and TextFlash holds the tick counter, compared and
    ''' incremented as a number. Odd counts show blue and even counts red.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If FlashObj = "InputPiQtNoCstm" Then

            ' Counting up from 0, five ticks blink while focus alternates between Text30 and
            ' Text31. The sixth tick finds 5, leaves the label red, stops the timer, sets
            ' TimerClose to "Y" and returns focus to Text30.
            If TextFlash.Text < 5 Then

                TextFlash.Text = TextFlash.Text + 1

                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or _
                        TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or _
                        TextFlash.Text = "17" Or TextFlash.Text = "19" Then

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

            ' Runs for ten ticks. An odd count n focuses Text3n and an even count the field after
            ' it, so ticks 1 to 4 focus Text31, Text33, Text33 and Text35. This blink ends blue,
            ' unlike the other two.
            If TextFlash.Text < 10 Then

                TextFlash.Text = TextFlash.Text + 1

                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or _
                        TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or _
                        TextFlash.Text = "17" Or TextFlash.Text = "19" Then

                    Controls("Text3" & CInt(TextFlash.Text)).Focus()
                    LblExp0.ForeColor = Color.Blue
                    LblExp0.Text = LblExp0.Text

                Else

                    Controls("Text3" & CInt(TextFlash.Text) + 1).Focus()
                    LblExp0.ForeColor = Color.Red
                    LblExp0.Text = LblExp0.Text

                End If
            Else

                LblExp0.ForeColor = Color.Blue
                LblExp0.Text = LblExp0.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                Text30.Focus()

            End If

        End If

        ' The same five-tick blink of LblExp20, without any focus changes.
        If FlashObj = "LodrQtNbrAdd" Then

            If TextFlash.Text < 5 Then

                TextFlash.Text = TextFlash.Text + 1

                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or _
                        TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or _
                        TextFlash.Text = "17" Or TextFlash.Text = "19" Then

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

    ''' <summary>
    ''' Stops any running blink first and sets TimerClose just as the timer does when it ends.
    ''' sStartupPath depends on Version. Each of the five HelpCode values opens the same web page
    ''' through Process.Start, and any other code opens nothing.
    ''' </summary>
    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"

        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"

        End If

        If HelpCode = "InputPiQtNoCstm" Then
            Process.Start("https://www.vendor.example/ViewVideo.aspx")
        End If

        If HelpCode = "PiQtRcinput" Then
            Process.Start("https://www.vendor.example/ViewVideo.aspx")
        End If

        If HelpCode = "LodrQtNbrAdd" Then
            Process.Start("https://www.vendor.example/ViewVideo.aspx")
        End If

        If HelpCode = "PrcHiLowShow" Then
            Process.Start("https://www.vendor.example/ViewVideo.aspx")
        End If

        If HelpCode = "LodQtTextAdd" Then
            Process.Start("https://www.vendor.example/ViewVideo.aspx")
        End If

    End Sub

    ''' <summary>
    ''' Fills the Text3 fields with fixed sample values for a tutorial entry. Only Text319 varies:
    ''' "2" for the CN version and "1" otherwise.
    ''' </summary>
    Sub TuTorPiQtRcFields()

        Text30.Text = "PI20171117"
        Text31.Text = "TEST"
        Text32.Text = "KUWAIT"
        Text33.Text = "2017/11/17"
        Text34.Text = "C&F KUWAIT"
        Text35.Text = ""
        Text36.Text = "US$"
        Text37.Text = "29.8"
        Text38.Text = "29.8"
        Text39.Text = "1.87"
        Text310.Text = "0"
        Text311.Text = "2"
        Text312.Text = ""
        Text313.Text = "4"
        Text314.Text = "JOHN"
        Text315.Text = "MARY"
        Text316.Text = "TEST CO., LTD."
        Text317.Text = "P.O BOX 1000"
        Text318.Text = "KUWAIT"

        If Version = "CN" Then
            Text319.Text = "2"
        Else
            Text319.Text = "1"
        End If

        Text320.Text = ""
        Text331.Text = "Y"


    End Sub


End Class
