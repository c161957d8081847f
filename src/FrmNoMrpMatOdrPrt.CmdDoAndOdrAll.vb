' Prints one order per record in the Rs6 recordset after the user picks a printer, then marks the
' matching Rs2 row with PUMRK "P" and shows a finish button. CmdDo_Click and OdrAll follow the
' same flow: pick a printer and make it the default, write the Text8 dates to each Rs6 row, load
' the row's remarks and discount into Text7, set MFA and PPINO, and call Odrp. Both rely on
' form-level state such as FSTPRT, FAQTY, PPINO and OTAMT, and expect Rs6, Rs2, Conn6 and Conn1 to
' be open on entry. Cancelling the printer dialog closes the connections, closes the form and
' shows CMBALL.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Here an invalid date in Text8 leaves the stored date unchanged, and on success Conn1 is
    ''' closed and ControlHide runs again.
    ''' </summary>
    Private Sub CmdDo_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Call ControlHide()
        Call OurNameChk()
        ' FSTPRT has three states: "Y" before the dialog, "N" once a printer is chosen, and "STOP"
        ' when the dialog is cancelled.
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' A result of 1 is DialogResult.OK; any other result, such as Cancel, leads to the
            ' shutdown branch at the end.
            If AA = 1 Then
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' printui /y makes the chosen printer the Windows default, and Wait is True so the
                ' change finishes first; the compatibility Printer is then recreated and prints to
                ' that default.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
            Else
                FSTPRT = "STOP"
            End If
        End If
        If FSTPRT <> "STOP" Then
            AA = RsOp1
            ' With no rows nothing prints, and the button shows the other exit message.
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                ' FAQTY counts the rows passed to Odrp in this run.
                FAQTY = 0
                Do While Not Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        ' The dates are written to every row, including a ZZZZZZZZ row, before the
                        ' CODE check.
                        If IsDate(Text8(0).Text) Then Rs6.Fields("ODRDTE").Value = Text8(0).Text
                        If IsDate(Text8(1).Text) Then Rs6.Fields("DELDTE").Value = Text8(1).Text
                        Rs6.Update()
                        ' Rows whose CODE is ZZZZZZZZ get the dates but are never printed.
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            ' J - 2 maps Text7(3) to RMK01 and Text7(22) to RMK20, so there are 20
                            ' remark fields. A null remark becomes an empty string, which stops
                            ' the previous row's text from carrying over.
                            For J As Integer = 3 To 22
                                OMK = "RMK" & Format(J - 2, "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then Text7(J).Text = Rs6.Fields(OMK).Value Else Text7(J).Text = ""
                            Next J
                            ' This right-aligns the rate in 6 characters: 12.5 formats as "12.5",
                            ' gets one leading space and a percent sign, and gives " 12.5%". The
                            ' formatted number must be at most 5 characters long, or Space gets a
                            ' negative count and raises an error. Null or zero gives six blanks.
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then Text7(0).Text = Space(5 - Len(Trim$(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & Trim$(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%" Else Text7(0).Text = Space(6)
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                ' This right-aligns the amount in 13 characters: 1234.5 becomes
                                ' "1,234.50" with five leading spaces. OTAMT keeps the raw amount,
                                ' or 0 when it is missing.
                                Text7(1).Text = Space(13 - Len(Trim$(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & Trim$(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text7(1).Text = Space(13)
                                OTAMT = 0
                            End If
                            ' PPINO takes the row's own order number when there is one, otherwise
                            ' PINO.
                            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Rs6.Fields("ODRNBR").Value <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If
                            ' With OptKind2 checked, only rows marked "*" in CHOS1 are printed,
                            ' and the mark is cleared and saved first so the row is not picked
                            ' again. Otherwise every row is printed.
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
                        ' This branch runs only if FSTPRT is STOP inside the loop; the remaining
                        ' rows are only walked to clear their CHOS1 mark.
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                ' Requery refreshes Rs2, and Index must be set before Seek works. EOF after the
                ' Seek means no row matches PINO, and nothing is written.
                Rs2.Requery()
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO)
                If Not Rs2.EOF Then
                    Rs2.Fields("PUMRK").Value = "P"
                    Rs2.Update()
                End If
                Call ControlHide()
                MQTY = 0
                Conn1.Close()
                Call CloseRsConn()
                CmdEnd.Visible = True
                CmdEnd.Text = "印好了, 請點一下這裏 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 2600
            Else
                Conn1.Close()
                Rs6.Close()
                RsOp6 = "N"
                Conn6.Close()
                Call CloseRsConn()
                CmdEnd.Visible = True
                CmdEnd.Text = "此張訂單都沒有工廠代碼, 請點一下這裏離開 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If
        Else
            ' If the dialog was cancelled, the connections are closed before Me.Close, and CMBALL
            ' is shown afterwards.
            FSTPRT = "STOP"
            Conn6.Close()
            RsOp6 = "N"
            Conn1.Close()
            Call CloseRsConn()
            Me.Close()
            CMBALL.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as CmdDo_Click, with these differences: an invalid Text8 date is written as 0, the
    ''' dates are also copied onto the Rs2 row, and ODRNBR is overwritten when CaseType is NTU.
    ''' Conn1 stays open on success.
    ''' </summary>
    Sub OdrAll()
        Call ControlHide()
        Call OurNameChk()
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA = 1 Then
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
            Else
                FSTPRT = "STOP"
            End If
        End If
        If FSTPRT <> "STOP" Then
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                FAQTY = 0
                Do While Not Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        If IsDate(Text8(0).Text) = True Then
                            Rs6.Fields("ODRDTE").Value = Text8(0).Text
                        Else
                            ' Writing 0 replaces any earlier stored date, so the field does not
                            ' keep an old value.
                            Rs6.Fields("ODRDTE").Value = 0
                        End If
                        If IsDate(Text8(1).Text) = True Then
                            Rs6.Fields("DELDTE").Value = Text8(1).Text
                        Else
                            Rs6.Fields("DELDTE").Value = 0
                        End If
                        ' At this point PPINO still holds the value from the previous row, or its
                        ' value before the loop for the first row, because it is reassigned only
                        ' further down. Each NTU row therefore gets the order number carried
                        ' forward from the row before it.
                        If CaseType = "NTU" Then
                            Rs6.Fields("ODRNBR").Value = PPINO
                        End If
                        Rs6.Update()
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            For J As Integer = 3 To 22
                                OMK = "RMK" & Format(J - 2, "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then Text7(J).Text = Rs6.Fields(OMK).Value Else Text7(J).Text = ""
                            Next J
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then Text7(0).Text = Space(5 - Len(Trim$(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & Trim$(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%" Else Text7(0).Text = Space(6)
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                Text7(1).Text = Space(13 - Len(Trim$(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & Trim$(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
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
                Rs2.Requery()
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO)
                If Not Rs2.EOF Then
                    Rs2.Fields("PUMRK").Value = "P"
                    ' The Rs2 row gets the same dates as the detail rows, with 0 for an invalid
                    ' entry.
                    If IsDate(Text8(0).Text) = True Then
                        Rs2.Fields("ODRDTE").Value = Text8(0).Text
                    Else
                        Rs2.Fields("ODRDTE").Value = 0
                    End If
                    If IsDate(Text8(1).Text) = True Then
                        Rs2.Fields("DELDTE").Value = Text8(1).Text
                    Else
                        Rs2.Fields("DELDTE").Value = 0
                    End If
                    Rs2.Update()
                End If
                ' The form is moved to the corner, resized and retitled while the finish button is
                ' shown.
                Top = ScrRate * 0
                Left = ScrRate2 * 0
                Height = ScrRate * 7200
                Width = ScrRate2 * 9600
                Text = "     系 統 處 理 資 料 中 !!!! "
                MQTY = 0
                CmdEnd.Visible = True
                CmdEnd.Text = "印好了, 請點一下這裏 !! "
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 2600
            Else
                ' Unlike in CmdDo_Click, Conn1 is not closed in this branch.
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
            ' The window position and size are set before the form is closed.
            Top = 0
            Left = 0
            Height = ScrRate * 6900
            Top = ScrRate * 9600

            Conn6.Close()
            RsOp6 = "N"
            Call CloseRsConn()
            Me.Close()
            CMBALL.Show()
        End If
    End Sub
End Class
