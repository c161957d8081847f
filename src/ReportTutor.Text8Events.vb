' Handles keys in the fourteen fields Text80 to Text813 of ReportTutor, in a mode chosen by
' ProSinMdl01.Para3. In "DL" mode, PageDown deletes a range of item numbers from Rs1 and renumbers
' the rest. In "WK" mode, Enter and the arrow keys move between fields, and PageDown either
' restores the fields from the worksheet fields or writes the edits back to them.
' DoChangeFctyProcedure looks up MNBR in Rs8, refills the fields and computes the unit price MUP.
' WkFa holds the factory last written back, and that lookup uses it to decide whether to keep the
' typed price.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports System.Math
Imports ADODB

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Factory code last copied between Text80 and Text112; DoChangeFctyProcedure compares the new
    ''' factory with it.
    ''' </summary>
    Dim WkFa As String
    ''' <summary>
    ''' Holds OPFT as it was when the fields are restored from the worksheet.
    ''' </summary>
    Dim WkPft As Object


    ''' <summary>
    ''' Each KeyPress handler stores its own field index in T1, the same number KeyDown takes from
    ''' the control name.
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


    Private Sub Text810_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text810.KeyPress
        T1 = 10
    End Sub


    Private Sub Text811_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text811.KeyPress
        T1 = 11
    End Sub


    Private Sub Text812_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text812.KeyPress
        T1 = 12
    End Sub

    Private Sub Text813_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text813.KeyPress
        T1 = 13
    End Sub


    ''' <summary>
    ''' Shared key handler for the fourteen edit fields Text80 to Text813. Windows Forms raises
    ''' KeyPress after KeyDown, so T1 is taken here from the sender's name and holds the index
    ''' of the field where the key was pressed.
    ''' </summary>
    Private Sub Text80_KeyDown(sender As Object, e As KeyEventArgs) Handles Text813.KeyDown, Text812.KeyDown, _
    Text811.KeyDown, Text810.KeyDown, Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, _
    Text85.KeyDown, Text84.KeyDown, Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown

        ' Substring(5) drops "Text8", so "Text812" gives 12 and T1 runs from 0 to 13, matching the
        ' names built for focus moves below.
        T1 = CInt(CType(sender, System.Windows.Forms.Control).Name.Substring(5))

        If ProSinMdl01.Para3 = "DL" Then
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
                ' DL mode uses only Text80 (start item) and Text81 (end item), and Return or Down
                ' switches between them.
                If T1 = 0 Then Text81.Focus()
                If T1 = 1 Then Text80.Focus()
            End If

            If e.KeyCode = Keys.PageDown Then
                If IsNumeric(Text80.Text) And IsNumeric(Text81.Text) Then
                    ' The end number is capped at the record count, so with 5 records an end of 9
                    ' becomes 5.
                    If Text81.Text > Rs1.RecordCount Then
                        Text81.Text = Rs1.RecordCount
                    End If
                    If Text80.Text > 0 And Text81.Text > 0 Then
                        ' The end number must not be below the start number, so equal values
                        ' delete that one item.
                        If CDbl(Text81.Text) >= CDbl(Text80.Text) Then
                            ' Seek on the ITMREC index finds the first record equal to the start
                            ' number; if there is none, nothing is deleted.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Text80.Text, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                ' Deletes records in index order while ITMREC is at most the end
                                ' number; with items 1 to 6, start 2 and end 4, items 2, 3 and 4
                                ' go.
                                Do While Rs1.Fields("ITMREC").Value <= CDbl(Text81.Text)
                                    Rs1.Delete(AffectEnum.adAffectCurrent)
                                    Rs1.MoveNext()
                                    If Rs1.EOF Then Exit Do
                                Loop
                                If Rs1.RecordCount > 0 Then
                                    ' The records left are renumbered 1, 2, 3 in index order so
                                    ' ITMREC has no gaps; in the example, 1, 5 and 6 become 1, 2
                                    ' and 3.
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.MoveFirst()
                                    GG = 1
                                    Do While Rs1.EOF = False
                                        Rs1.Fields("ITMREC").Value = GG
                                        Rs1.Update()
                                        Rs1.MoveNext()
                                        GG = GG + 1
                                    Loop
                                    BeginShow = "Y"
                                    Para2 = "AM"
                                    LodrQtItemShow()
                                Else
                                    ' When every record was deleted, a message is shown, the
                                    ' recordsets and form are closed and EXPALL is shown.
                                    MsgBox("已經沒有資料了 !!")
                                    CloseRsConn()
                                    Close()
                                    EXPALL.Show()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If ProSinMdl01.Para3 = "WK" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 13 Then
                    ' Enter goes to the next field by building its name from T1 + 1; from Text813
                    ' it wraps to Text80.
                    Me.Controls("Text8" & (T1 + 1)).Focus()
                Else
                    Text80.Focus()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                If T1 < 13 Then
                    Me.Controls("Text8" & (T1 + 1)).Focus()
                Else
                    ' Down stops at Text813 and Up stops at Text80; neither wraps.
                    Text813.Focus()
                End If
            End If

            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text8" & (T1 - 1)).Focus()
                Else
                    Text80.Focus()
                End If
            End If

            If e.KeyCode = Keys.PageDown Then
                ' While MPUMK is "P" and Para2 is not "AD", edits are discarded: every field is
                ' reloaded from the worksheet fields and the stored rates.
                If MPUMK = "P" And Not Para2 = "AD" Then
                    MsgBox("已下單的 ITEM 不能於此修改 !")
                    Text80.Text = Text112.Text
                    WkFa = Text112.Text
                    If IsNumeric(OPFT) And Trim(OPFT) <> "0" Then
                        ' A non-numeric or "0" OPFT shows as 0; otherwise it is shown with up to
                        ' two decimals.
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
                    ' A non-blank factory first runs the lookup, which recomputes the price; the
                    ' field values are then copied to the worksheet fields, with Text82 going to
                    ' both Text113 and Text114.
                    If Trim(Text80.Text) <> "" Then Call DoChangeFctyProcedure()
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

    Public Sub WorkSheetItemFind()
        ' A blank MNBR does nothing.
        If Trim(MNBR) <> "" Then
            Rs9.Requery()
            Rs9.Index = "NBRFCTY"
            ' If found, StatuPageBeginItem is set to the record's NBR and the base is shown with
            ' BeginShow "N"; if not, a message is shown and LodQtTextAdd runs.
            Rs9.Seek(MNBR, SeekEnum.adSeekFirstEQ)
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

    Public Sub DoChangeFctyProcedure()
        ' The factory comes from Text80, and AdoFctyFile and ConnFctyTbl run before Rs8 is
        ' requeried.
        MFA = Trim(Text80.Text)
        AdoFctyFile()
        ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            OPFT = CDbl(Text81.Text)
            ' NOWPRC is taken only when the factory differs from WkFa; for the same factory the
            ' price typed in Text82 is kept.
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
            ' Text88 starts as the current worksheet price and is overwritten by the computed MUP
            ' below.
            Text88.Text = Text111.Text
            Text89.Text = ""
            Text818.Text = Rs8.Fields("NW").Value
            Text819.Text = Rs8.Fields("GW").Value
            ' MCAC chooses the formula from price Text82, rate MQRAT, profit OPFT percent, freight
            ' MFRT times measure Text87, and MINS. For "1": price 100, rate 5 and profit 10 give
            ' 20 × 1.1 = 22. In the last branch, with freight 2, measure 5 and MINS 0, (20 + 10) /
            ' 0.9 gives 33.33.
            If MCAC = "1" Then
                MUP = ((CDbl(Text82.Text) / MQRAT) * (1 + (CDbl(OPFT) / 100)))
            ElseIf MCAC = "2" Then
                MUP = (((CDbl(Text82.Text) / MQRAT) * (1 + (CDbl(OPFT) / 100))) + (MFRT * CDbl(Text87.Text))) * (1 + MINS)
            ElseIf MCAC = "3" Then
                MUP = ((CDbl(Text82.Text) / MQRAT) + (MFRT * CDbl(Text87.Text))) * ((1 + (CDbl(OPFT) / 100)) + MINS)
            Else
                MUP = ((CDbl(Text82.Text) / MQRAT) + (MFRT * CDbl(Text87.Text))) / ((1 - (CDbl(OPFT) / 100)) - MINS)
            End If
            ' MDCI sets the decimals: "0", "1", "2" or "4", and three for any other value; MUP
            ' 33.3333 with "2" gives 33.33.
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
            ' The results go back to the worksheet fields, and WkFa is updated so a later lookup
            ' of the same factory keeps Text82.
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
            ' If no Rs8 record matches MNBR, only a message is shown and the fields stay as they
            ' are.
            MsgBox("NOT FOUND ")
        End If
    End Sub

End Class
