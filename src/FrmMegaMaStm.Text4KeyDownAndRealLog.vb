' Handles keystrokes on a shared array of text boxes to edit a material record and writes
' quantity-change log rows. Text4_KeyDown chooses its behaviour from PARA: arrow and Enter keys
' move focus, and PageDown commits the boxes' values to Rs1 and then hides the editor.
' DoLphqToRealLog and DoLstkqToRealLog each insert or update one Rs24 log row keyed by material,
' date, time and log type. ChkMrpMatodrLphq scans the closed MRP records, each in its own Jet
' database, and on a match fills the date and time boxes that DoLphqToRealLog seeks on.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prior quantity that ChkMrpMatodrLphq compares with BEODRQ and that DoLphqToRealLog stores as
    ''' OLDLPHQ.
    ''' </summary>
    Dim OLPHQ#
    ''' <summary>
    ''' Prior quantity that DoLstkqToRealLog stores as OLDLSTKQ.
    ''' </summary>
    Dim OLSTKQ#

    ''' <summary>
    ''' Set to "Y" when ChkMrpMatodrLphq finds a match, which ends its scan.
    ''' </summary>
    Dim ExitOrNo$

    Private Sub Text4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The loop below makes each box's TabIndex equal its array index, so the navigation code
        ' can use sender.TabIndex as the array position.
        Dim I%, TextTmp
        For I = 0 To 25
            ExpModule1.Text4(I).TabIndex = I
        Next
        TextTmp = sender
        ' In SFLPQSET mode, boxes 0 to 2 form the editor, and focus is clamped to that range.
        If PARA = "SFLPQSET" Then
            If e.KeyCode = Keys.Up Then
                If TextTmp.TabIndex > 0 Then
                    ExpModule1.Text4(TextTmp.TabIndex - 1).Focus()
                Else
                    ExpModule1.Text4(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If TextTmp.TabIndex < 2 Then
                    ExpModule1.Text4(TextTmp.TabIndex + 1).Focus()
                Else
                    ExpModule1.Text4(2).Focus()
                End If
            End If
            ' Enter moves forward and wraps from box 2 back to box 0, while Down stays on box 2.
            If e.KeyCode = Keys.Enter Then
                If TextTmp.TabIndex < 2 Then
                    ExpModule1.Text4(TextTmp.TabIndex + 1).Focus()
                Else
                    If TextTmp.TabIndex = 2 Then
                        ExpModule1.Text4(0).Focus()
                    End If
                End If
            End If
            ' PageDown commits the values and closes the editor. A non-numeric box 0 or 1 leaves
            ' its field unchanged.
            If e.KeyCode = Keys.PageDown Then
                If IsNumeric(ExpModule1.Text4(0).Text) Then
                    Rs1.Fields("LSTKQ").Value = ExpModule1.Text4(0).Text
                    Rs1.Update()
                End If
                If IsNumeric(ExpModule1.Text4(1).Text) Then
                    Rs1.Fields("LPHQ").Value = ExpModule1.Text4(1).Text
                    Rs1.Update()
                End If
                ' Any non-blank text in box 2 marks STEP with "*", and a blank box clears it.
                If Trim(ExpModule1.Text4(2).Text) <> "" Then
                    Rs1.Fields("STEP").Value = "*"
                    Rs1.Update()
                Else
                    Rs1.Fields("STEP").Value = ""
                    Rs1.Update()
                End If
                ExpModule1.Label1(0).Visible = False
                ExpModule1.Label1(1).Visible = False
                ExpModule1.Label1(2).Visible = False
                ExpModule1.Text4(0).Visible = False
                ExpModule1.Text4(1).Visible = False
                ExpModule1.Text4(2).Visible = False
            End If
        End If
        ' In STKSCRAP mode, box 1 holds the scrap amount, and every navigation key returns focus
        ' to it.
        If PARA = "STKSCRAP" Then
            If e.KeyCode = Keys.Up Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.Down Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.PageDown Then
                ExpModule1.Text4(0).Enabled = True
                If IsNumeric(ExpModule1.Text4(1).Text) Then
                    ' Adds the entry to SCRAP with both values rounded to four decimals. For
                    ' example, SCRAP 2.5 with an entry of 1.25 becomes 3.75.
                    Rs1.Fields("SCRAP").Value = CDbl(Format(CDbl(Format(Rs1.Fields("SCRAP").Value, "####0.####")) + CDbl(Format(ExpModule1.Text4(1).Text, "####0.####")), "####0.####"))
                    ' Removes the same amount from STKQ, so with the example above STKQ 10 becomes
                    ' 8.75. The two formatted strings are converted to numbers for the
                    ' subtraction.
                    Rs1.Fields("STKQ").Value = CDbl(Format(Format(Rs1.Fields("STKQ").Value, "####0.####") - Format(ExpModule1.Text4(1).Text, "####0.####"), "####0.####"))
                    Rs1.Update()
                End If
                ExpModule1.Label1(0).Visible = False
                ExpModule1.Label1(1).Visible = False
                ExpModule1.Label1(2).Visible = False
                ExpModule1.Label1(3).Visible = False
                ExpModule1.Text4(0).Visible = False
                ExpModule1.Text4(1).Visible = False
                MatListItemShow()
            End If
        End If
        ' In REALSTK mode, box 0 shows the current stock and box 1 takes the counted stock.
        If PARA = "REALSTK" Then
            If e.KeyCode = Keys.Up Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.Down Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                ExpModule1.Text4(1).Focus()
            End If
            If e.KeyCode = Keys.PageDown Then
                ExpModule1.Text4(0).Enabled = True
                If IsNumeric(ExpModule1.Text4(1).Text) Then
                    ' The confirmation prompt appears only when the new value differs from the
                    ' shown value after four-decimal rounding. Equal values leave STKQ untouched.
                    If CDbl(Format(ExpModule1.Text4(1).Text, "####0.####")) <> CDbl(Format(ExpModule1.Text4(0).Text, "####0.####")) Then
                        GG1 = MsgBox("你確定要更改實際庫存數量 ! ", vbYesNo)
                        If GG1 = vbYes Then
                            Rs1.Fields("STKQ").Value = ExpModule1.Text4(1).Text
                            Rs1.Update()
                        End If
                    End If
                End If
                ExpModule1.Label1(0).Visible = False
                ExpModule1.Label1(1).Visible = False
                ExpModule1.Label1(2).Visible = False
                ExpModule1.Text4(0).Visible = False
                ExpModule1.Text4(1).Visible = False
                ExpModule1.Text4(2).Visible = False
                ' Exit Sub stops processing here, after the list is redrawn.
                MatListItemShow() : Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates or refreshes the LPHQ change log row for the current material. The date comes from
    ''' box 3, the time from box 13 and the new quantity from box 2, with OLPHQ stored as the old
    ''' value.
    ''' </summary>
    Sub DoLphqToRealLog()
        Rs24.Requery()
        Rs24.Index = "MATNBRLOG"
        ' The key order must match the MATNBRLOG index: material, date, time, type "01", "LPHQ",
        ' item 0 and batch 9. Option 1 seeks the first equal key, and EOF means no row exists yet.
        Rs24.Seek(New Object() {MfaBom.MATN, ExpModule1.Text4(3).Text, ExpModule1.Text4(13).Text, "01", "LPHQ", 0, 9}, 1)
        If Rs24.EOF Then
            ' Before the real values are set, every column of a new row is filled: 202 is the ADO
            ' wide-string type and gets "", and any other type gets 0.
            Rs24.AddNew()
            For KK As Integer = 0 To Rs24.Fields.Count - 1
                If Rs24.Fields(KK).Type = 202 Then
                    Rs24.Fields(KK).Value = "" : Else : Rs24.Fields(KK).Value = 0
                End If
            Next
            ' This Update saves the blank row first, and the key and quantity fields are written
            ' in a second Update below.
            Rs24.Update()

            Rs24.Fields("HAPPENDATE").Value = ExpModule1.Text4(3).Text
            Rs24.Fields("HAPPENTIME").Value = ExpModule1.Text4(13).Text
            Rs24.Fields("MAODNBR").Value = "LPHQ"
            Rs24.Fields("DATETYPE").Value = "01"
            Rs24.Fields("ODRITEM").Value = 0
            Rs24.Fields("BATCH").Value = 9
            Rs24.Fields("MATNBR").Value = MfaBom.MATN
            Rs24.Fields("LPHQ").Value = CDbl(ExpModule1.Text4(2).Text)
            Rs24.Fields("OLDLPHQ").Value = OLPHQ
            Rs24.Update()
        Else
            ' An existing row has any null columns blanked the same way before it is overwritten,
            ' so both branches leave identical field values.
            For KK As Integer = 0 To Rs24.Fields.Count - 1
                If IsDBNull(Rs24.Fields(KK).Value) Then
                    If Rs24.Fields(KK).Type = 202 Then
                        Rs24.Fields(KK).Value = "" : Else : Rs24.Fields(KK).Value = 0
                    End If
                    Rs24.Update()
                End If
            Next

            Rs24.Fields("HAPPENDATE").Value = ExpModule1.Text4(3).Text
            Rs24.Fields("HAPPENTIME").Value = ExpModule1.Text4(13).Text
            Rs24.Fields("MAODNBR").Value = "LPHQ"
            Rs24.Fields("DATETYPE").Value = "01"
            Rs24.Fields("ODRITEM").Value = 0
            Rs24.Fields("BATCH").Value = 9
            Rs24.Fields("MATNBR").Value = MfaBom.MATN
            Rs24.Fields("LPHQ").Value = CDbl(ExpModule1.Text4(2).Text)
            Rs24.Fields("OLDLPHQ").Value = OLPHQ
            Rs24.Update()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DoLphqToRealLog for stock quantity: the date comes from box 1, the time from box 11,
    ''' the type is "02" with "LSTKQ", the new value comes from box 0 and OLSTKQ is stored as the
    ''' old value.
    ''' </summary>
    Sub DoLstkqToRealLog()
        Rs24.Requery()
        Rs24.Index = "MATNBRLOG"
        Rs24.Seek(New Object() {MfaBom.MATN, ExpModule1.Text4(1).Text, ExpModule1.Text4(11).Text, "02", "LSTKQ", 0, 9}, 1)
        If Rs24.EOF Then
            Rs24.AddNew()
            For KK As Integer = 0 To Rs24.Fields.Count - 1
                If Rs24.Fields(KK).Type = 202 Then
                    Rs24.Fields(KK).Value = "" : Else : Rs24.Fields(KK).Value = 0
                End If
            Next
            Rs24.Update()

            Rs24.Fields("HAPPENDATE").Value = ExpModule1.Text4(1).Text
            Rs24.Fields("HAPPENTIME").Value = ExpModule1.Text4(11).Text
            Rs24.Fields("MAODNBR").Value = "LSTKQ"
            Rs24.Fields("DATETYPE").Value = "02"
            Rs24.Fields("ODRITEM").Value = 0
            Rs24.Fields("BATCH").Value = 9
            Rs24.Fields("MATNBR").Value = MfaBom.MATN
            Rs24.Fields("LSTKQ").Value = CDbl(ExpModule1.Text4(0).Text)
            Rs24.Fields("OLDLSTKQ").Value = OLSTKQ
            Rs24.Update()
        Else
            For KK As Integer = 0 To Rs24.Fields.Count - 1
                If IsDBNull(Rs24.Fields(KK).Value) Then
                    If Rs24.Fields(KK).Type = 202 Then
                        Rs24.Fields(KK).Value = "" : Else : Rs24.Fields(KK).Value = 0
                    End If
                    Rs24.Update()
                End If
            Next

            Rs24.Fields("HAPPENDATE").Value = ExpModule1.Text4(1).Text
            Rs24.Fields("HAPPENTIME").Value = ExpModule1.Text4(11).Text
            Rs24.Fields("MAODNBR").Value = "LSTKQ"
            Rs24.Fields("DATETYPE").Value = "02"
            Rs24.Fields("ODRITEM").Value = 0
            Rs24.Fields("BATCH").Value = 9
            Rs24.Fields("MATNBR").Value = MfaBom.MATN
            Rs24.Fields("LSTKQ").Value = CDbl(ExpModule1.Text4(0).Text)
            Rs24.Fields("OLDLSTKQ").Value = OLSTKQ
            Rs24.Update()
        End If
    End Sub

    ''' <summary>
    ''' Walks the MRP records in MRPNBR order and stops at the first closed one whose BEODRQ for
    ''' this material exceeds PACQ and equals OLPHQ. If none matches, boxes 3 and 13 keep their
    ''' current text.
    ''' </summary>
    Sub ChkMrpMatodrLphq()
        Rs12.Requery() : Rs12.Index = "MRPNBR" : Rs12.MoveFirst()
        Do While Not Rs12.EOF
            ' Only records whose RMRP is "C" open a database, and all others just advance.
            If Trim(Rs12.Fields("RMRP").Value) = "C" Then
                MrpCloseDate = Rs12.Fields("MRPCLOSE").Value
                If Rs12.Fields("MRPTIME").Value <> 0 Then
                    MrpCloseTime = Rs12.Fields("MRPTIME").Value
                Else
                    ' A zero MRPTIME is replaced from the current clock, and the result is saved
                    ' back to the record and then used as the close time.
                    Rs12.Fields("MRPTIME").Value = Format(TimeOfDay, "HHmmss") - 1440 : Rs12.Update() : MrpCloseTime = Rs12.Fields("MRPTIME").Value
                End If
                MfaBom.MAODR = Trim(Rs12.Fields("MRPNBR").Value)
                ' Each MRP number has its own database file in MrpDir, opened with the shared
                ' password.
                Mdb25 = MrpDir & MfaBom.MAODR & ".MDB;"
                SqlString25 = "TABLE1"
                Conn25 = New ADODB.Connection
                Rs25 = New ADODB.Recordset
                Conn25.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb25 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs25.CursorLocation = 2
                Rs25.Index = "MATNBR"
                ' Server-side cursor (2), keyset (1), optimistic locking (3) and direct table
                ' access (512) together make the Seek on the MATNBR index possible.
                Rs25.Open(SqlString25, Conn25, 1, 3, 512) : RsOp25 = "Y"
                Rs25.Seek(MfaBom.MATN, 1)
                If Rs25.EOF = False Then
                    If Rs25.Fields("BEODRQ").Value > Rs25.Fields("PACQ").Value Then
                        ' Both values are rounded to four decimals before the comparison, so small
                        ' floating differences do not block a match.
                        If CDbl(Format(Rs25.Fields("BEODRQ").Value, "####0.####")) = CDbl(Format(OLPHQ, "####0.####")) Then
                            ' The time is moved back 360 when that does not go below zero. For
                            ' example, 500 gives 140 on the same date, while 200 gives the
                            ' previous date with the time unchanged.
                            If MrpCloseTime >= 360 Then
                                ExpModule1.Text4(3).Text = MrpCloseDate
                                ExpModule1.Text4(13).Text = MrpCloseTime - (60 * 6)
                            Else
                                ExpModule1.Text4(3).Text = MrpCloseDate - 1
                                ExpModule1.Text4(13).Text = MrpCloseTime
                            End If
                            ExitOrNo = "Y"
                        Else
                            ExitOrNo = "N"
                        End If
                    Else
                        ExitOrNo = "N"
                    End If
                Else
                    ExitOrNo = "N"
                End If
            Else
                ExitOrNo = "N"
            End If
            If ExitOrNo = "Y" Then
                ' RsOp25 ensures the per-MRP connection is closed only when one was opened for
                ' this record.
                If RsOp25 = "Y" Then
                    Rs25.Close() : Conn25.Close() : RsOp25 = "N"
                End If
                ' Moving past the last record sets EOF, which ends the Do While loop right after a
                ' match.
                Rs12.MoveLast() : Rs12.MoveNext() '按下END,強迫跳出迴圈
            Else
                If RsOp25 = "Y" Then
                    Rs25.Close() : Conn25.Close() : RsOp25 = "N"
                End If
                Rs12.MoveNext()
            End If
        Loop
    End Sub

End Class
