' Walks every row of Rs6, stamps it with the order and delivery dates typed into Text8(0) and
' Text8(1), and calls Odrp once for each qualifying row. Before each call it fills Text7(0) and
' Text7(1) with the formatted discount, Text7(3) to Text7(22) with the row's remark fields, and
' sets MFA, PPINO and OTAMT. FAQTY counts the rows handed to Odrp. After the loop it closes Rs6
' and Conn6 and seeks the Rs2 record whose MAODNBR key equals PINO to mark it "P". It then resizes
' the form and shows CmdEnd as the exit button. Rs6, Conn6, Conn1 and Rs2 must already be open,
' because both routines use them without opening them. OdrAll differs from CmdDo_Click in three
' ways: it writes 0 for invalid dates, stamps ODRNBR when CaseType is "NTU", and copies the dates
' to Rs2.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The loop runs only when Rs6 has rows; an empty Rs6 skips straight to the branch that closes
    ''' the connections and shows the no-factory message on CmdEnd.
    ''' </summary>
    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Call ControlHide()
        Call OurNameChk()
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
        End If

        If FSTPRT <> "STOP" Then
            AA = RsOp1
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                ' FAQTY restarts at zero for each run, so after the loop it holds the number of
                ' Odrp calls made in this run.
                FAQTY = 0
                Do Until Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        ' An invalid or blank date here leaves the stored field unchanged, whereas
                        ' OdrAll writes 0 in that case.
                        If IsDate(Text8(0).Text) Then
                            Rs6.Fields("ODRDTE").Value = Text8(0).Text
                        End If
                        If IsDate(Text8(1).Text) Then
                            Rs6.Fields("DELDTE").Value = Text8(1).Text
                        End If
                        ' The dates are saved before the CODE test, so rows with the "ZZZZZZZZ"
                        ' code also get the dates but get no Odrp call.
                        Rs6.Update()
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            ' BossY maps controls to fields with an offset of two, so Text7(3)
                            ' gets RMK01 and Text7(22) gets RMK20; a null remark clears its box
                            ' rather than leaving the previous row's text.
                            For BossY As Integer = 3 To 22
                                OMK = "RMK" & Format((BossY - 2), "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                    Text7(BossY).Text = Rs6.Fields(OMK).Value
                                Else
                                    Text7(BossY).Text = ""
                                End If
                            Next
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                ' The percentage is right-aligned in six characters. For example,
                                ' 12.5 formats as "12.5", takes one leading space and shows "
                                ' 12.5%". The padding assumes the formatted number is at most 5
                                ' characters, because Space raises an exception on a negative
                                ' count.
                                Text7(0).Text = Space(5 - Len(Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & _
                                                Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                Text7(0).Text = Space(6)
                            End If
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                ' The amount is right-aligned in 13 characters. For example,
                                ' 1234.5 becomes "1,234.50", which has 8 characters, so 5 spaces
                                ' are added. OTAMT keeps the raw amount, or 0 when it is null or
                                ' zero.
                                Text7(1).Text = Space(13 - Len(Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & _
                                                Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text7(1).Text = Space(13)
                                OTAMT = 0
                            End If
                            ' PPINO takes the row's own order number when it is present and
                            ' non-empty; otherwise it falls back to PINO.
                            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Rs6.Fields("ODRNBR").Value <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If
                            ' With OptKind2 checked, only rows whose CHOS1 trims to "*" are sent
                            ' to Odrp. The mark is cleared and saved first, so a later run does
                            ' not pick the same row again. Unchecked, every row other than a
                            ' "ZZZZZZZZ" row is sent.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    MFA = Rs6.Fields("CODE").Value
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    Call Odrp()
                                End If
                            Else
                                MFA = Rs6.Fields("CODE").Value
                                FAQTY = FAQTY + 1
                                Call Odrp()
                            End If
                        End If
                        Rs6.MoveNext()
                    Else
                        ' Once FSTPRT reads "STOP", each remaining row only has its CHOS1 mark
                        ' cleared and saved, and Odrp is not called.
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop
                ' RsOp6 is set to "N" right after Conn6 closes, so the flag matches the closed
                ' state.
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                ' Requery refreshes Rs2 so the seek sees current data. Seek needs an Index to be
                ' set first. If no record matches PINO, Rs2 is at EOF and nothing is marked.
                Rs2.Requery(-1)
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    Rs2.Fields("PUMRK").Value = "P"
                    Rs2.Update()
                End If
                ' The sizes are multiplied by ScrRate and ScrRate2, so the 7200 by 9600 base grows
                ' or shrinks with those factors.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                Call ControlHide()
                MQTY = 0
                ' Conn1 is closed here, before CloseRsConn runs, on this path only.
                Conn1.Close()
                Call CloseRsConn()
                CmdEnd.Visible = True
                ' CmdEnd is resized and moved to the middle of the form, where it acts as the
                ' button the user clicks to leave.
                CmdEnd.Text = "印好了, 請點一下這裏 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 2600
            Else
                Conn1.Close()
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Call CloseRsConn()
                CmdEnd.Visible = True
                CmdEnd.Text = "此張訂單都沒有工廠代碼, 請點一下這裏離開 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If
        Else
            FSTPRT = "STOP"
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 6900
            Me.Top = ScrRate * 9600
            Conn6.Close()
            RsOp6 = "N"
            Conn1.Close()
            RsOp1 = "N"
            Call CloseRsConn()
            Me.Close()
            CMBALL.Show()

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs the same per-row loop as CmdDo_Click and takes the same precondition that Rs6 and Rs2
    ''' are open.
    ''' </summary>
    Sub OdrAll()
        Call ControlHide()
        Call OurNameChk()
        FSTPRT = "Y"
        If FSTPRT <> "STOP" Then
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                FAQTY = 0
                Do Until Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        If IsDate(Text8(0).Text) Then
                            Rs6.Fields("ODRDTE").Value = Text8(0).Text
                        Else
                            ' An invalid date is written as 0 rather than left unchanged, so every
                            ' pass overwrites both date fields.
                            Rs6.Fields("ODRDTE").Value = 0
                        End If
                        If IsDate(Text8(1).Text) Then
                            Rs6.Fields("DELDTE").Value = Text8(1).Text
                        Else
                            Rs6.Fields("DELDTE").Value = 0
                        End If

                        ' In "NTU" mode, ODRNBR is set to the PPINO held from the previous row, or
                        ' to its value on entry for the first row. The branch below then reads the
                        ' same value back, so unless PPINO is empty, every row keeps one order
                        ' number.
                        If CaseType = "NTU" Then
                            Rs6.Fields("ODRNBR").Value = PPINO
                        End If

                        Rs6.Update()
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            For BossY As Integer = 3 To 22
                                OMK = "RMK" & Format((BossY - 2), "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                    Text7(BossY).Text = Rs6.Fields(OMK).Value
                                Else
                                    Text7(BossY).Text = ""
                                End If
                            Next
                            ' The discount and amount boxes use the same fixed widths as in
                            ' CmdDo_Click: 6 characters for the percentage and 13 for the amount.
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                Text7(0).Text = Space(5 - Len(Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & _
                                                Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                Text7(0).Text = Space(6)
                            End If
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                Text7(1).Text = Space(13 - Len(Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & _
                                                Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text7(1).Text = Space(13)
                                OTAMT = 0
                            End If
                            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Rs6.Fields("ODRNBR").Value <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If
                            ' The OptKind2 rule is the same as in CmdDo_Click: only starred rows
                            ' when checked, otherwise every row other than a "ZZZZZZZZ" row.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    MFA = Rs6.Fields("CODE").Value
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    Call Odrp()
                                End If
                            Else
                                MFA = Rs6.Fields("CODE").Value
                                FAQTY = FAQTY + 1
                                Call Odrp()
                            End If
                        End If
                        Rs6.MoveNext()
                    Else
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Rs2.Requery(-1)
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    Rs2.Fields("PUMRK").Value = "P"
                    ' The record found by the seek gets the same dates as the rows, and 0 when a
                    ' date is invalid, in the same update as its "P" mark.
                    If IsDate(Text8(0).Text) Then
                        Rs2.Fields("ODRDTE").Value = Text8(0).Text
                    Else
                        Rs2.Fields("ODRDTE").Value = 0
                    End If
                    If IsDate(Text8(1).Text) Then
                        Rs2.Fields("DELDTE").Value = Text8(1).Text
                    Else
                        Rs2.Fields("DELDTE").Value = 0
                    End If
                    Rs2.Update()
                Else
                End If


                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600

                ' Unlike CmdDo_Click, this path keeps Conn1 open and does not call CloseRsConn, so
                ' those stay available to whatever runs after OdrAll.
                Me.Text = "     系 統 處 理 資 料 中 !!!! "
                MQTY = 0
                CmdEnd.Visible = True
                CmdEnd.Text = "印好了, 請點一下這裏 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 2600

            Else
                ' This empty-Rs6 path does not close Conn1 either, and gives CmdEnd a wider width
                ' of 3600 so the longer message fits.
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Call CloseRsConn()
                CmdEnd.Visible = True
                CmdEnd.Text = "此張訂單都沒有工廠代碼, 請點一下這裏離開 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If
        Else
            FSTPRT = "STOP"
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 6900
            Me.Top = ScrRate * 9600
            Conn6.Close()
            RsOp6 = "N"
            Call CloseRsConn()
            Me.Close()
            CMBALL.Show()
            Exit Sub
        End If
    End Sub
End Class
