' Handles the print command for an order. It asks for a printer, makes it the Windows default,
' then walks recordset Rs6 row by row. For each row it settles the ODRDTE/DELDTE dates, loads
' remarks, discount and extra amounts into the form's text boxes, and calls Odrp or
' OdrpForChooseItem once per printed row. Afterwards it closes Rs6, writes a history record, marks
' the Rs2 row for PINO with P and leaves the end button as the way off the screen. FSTPRT carries
' the cancel state from the dialog through the loop and into the final branch.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ControlHide and OurNameChk run first; the dialog result then decides between the print path
    ''' and the cancel path at the bottom.
    ''' </summary>
    Private Sub CmdDo_Click1(sender As Object, e As EventArgs) Handles CmdDo.Click
        ControlHide()
        OurNameChk()
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            ' ShowDialog returns a DialogResult, where 1 is OK. Any other result, such as Cancel
            ' or closing the dialog, sets FSTPRT to STOP and skips all printing.
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' printui /y makes the chosen printer the Windows default. Waiting for the shell
                ' (last argument True) finishes that change before the compatibility Printer below
                ' is created, since that object starts on the default printer.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Printer
            End If
        End If

        If FSTPRT <> "STOP" Then
            FF = RsOp1
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                ' FAQTY counts rows handed to the print routine in this run and restarts at zero
                ' on every click.
                FAQTY = 0
                ' 12/30/1899 (date 0, what a zero-filled date field holds) means "no date", both in these variables and in the ODRDTE/DELDTE
                ' columns checked below.
                If IsDate(Text80.Text) = True Then
                    MTEXT80 = CDate(Text80.Text)
                Else
                    MTEXT80 = #12/30/1899#
                End If
                If IsDate(Text81.Text) = True Then
                    MTEXT81 = CDate(Text81.Text)
                Else
                    MTEXT81 = #12/30/1899#
                End If

                ' Every branch inside the loop ends with MoveNext, so each row is visited once, in
                ' recordset order.
                Do While Not Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        ' In marked-only mode, marked rows take the typed dates. Other rows keep
                        ' their stored dates and copy them into the text boxes. A stored 12/30/1899
                        ' is filled from the box when the box holds a valid date.
                        If OptKind2.Checked = True Then
                            If Rs6.Fields("CHOS1").value = "*" Then
                                ' A typed date replaces the stored one only when the box held a
                                ' real date; an empty or invalid box leaves the row's date
                                ' untouched.
                                If MTEXT80 <> #12/30/1899# Then
                                    Rs6.Fields("ODRDTE").value = MTEXT80
                                    Rs6.Update()
                                End If

                                If MTEXT81 <> #12/30/1899# Then
                                    Rs6.Fields("DELDTE").value = MTEXT81
                                    Rs6.Update()
                                End If
                            Else
                                If Rs6.Fields("ODRDTE").value <> #12/30/1899# Then
                                    ' The stored date flows back into the box, so a later row with
                                    ' no stored date inherits it. For example, a row dated 3/1
                                    ' followed by an undated row gives the second row 3/1 as well.
                                    Text80.Text = Rs6.Fields("ODRDTE").value
                                Else
                                    If IsDate(Text80.Text) = True Then
                                        Rs6.Fields("ODRDTE").value = Text80.Text
                                        Rs6.Update()
                                    End If
                                End If
                                If Rs6.Fields("DELDTE").value <> #12/30/1899# Then
                                    Text81.Text = Rs6.Fields("DELDTE").value
                                Else
                                    If IsDate(Text81.Text) = True Then
                                        Rs6.Fields("DELDTE").value = Text81.Text
                                        Rs6.Update()
                                    End If
                                End If
                            End If
                        Else
                            ' Print-all mode treats every row like an unmarked row above: keep
                            ' stored dates and fill blank ones from the boxes.
                            If Rs6.Fields("ODRDTE").value <> #12/30/1899# Then
                                Text80.Text = Rs6.Fields("ODRDTE").value
                            Else
                                If IsDate(Text80.Text) = True Then
                                    Rs6.Fields("ODRDTE").value = Text80.Text
                                    Rs6.Update()
                                End If
                            End If
                            If Rs6.Fields("DELDTE").value <> #12/30/1899# Then
                                Text81.Text = Rs6.Fields("DELDTE").value
                            Else
                                If IsDate(Text81.Text) = True Then
                                    Rs6.Fields("DELDTE").value = Text81.Text
                                    Rs6.Update()
                                End If
                            End If

                        End If
                        ' Rows whose CODE is ZZZZZZZZ still get their dates handled, but are never
                        ' loaded into the boxes or printed.
                        If Rs6.Fields("CODE").value <> "ZZZZZZZZ" Then
                            ' dq runs 3 to 22, mapping remark columns RMK01..RMK20 onto boxes
                            ' Text73..Text722. For example, dq = 3 puts RMK01 into Text73 and dq =
                            ' 22 puts RMK20 into Text722. A null remark clears its box, so the
                            ' previous row's text does not carry over.
                            For dq As Integer = 3 To 22
                                OMK = "RMK" + Format(dq - 2, "00")
                                If Not IsDBNull(Rs6.Fields(OMK).value) Then
                                    Me.Controls("Text7" + CStr(dq)).Text = Rs6.Fields(OMK).value
                                Else
                                    Me.Controls("Text7" + CStr(dq)).Text = ""
                                End If
                            Next
                            ' A null or zero discount shows as plain 0 with no percent sign;
                            ' otherwise a rate of 12.5 shows as 12.5%. ZZD keeps the numeric rate.
                            If Not IsDBNull(Rs6.Fields("DSCNT").value) AndAlso Rs6.Fields("DSCNT").value <> 0 Then
                                ZZD = Rs6.Fields("DSCNT").value
                                Text70.Text = Trim(Format(Rs6.Fields("DSCNT").value, "##.##")) & "%"
                            Else
                                ZZD = 0
                                Text70.Text = "0"
                            End If

                            ' OTAMT keeps the numeric discount amount, while the box shows it with
                            ' separators, e.g. 1234.5 becomes 1,234.50.
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").value) AndAlso Rs6.Fields("DSCNTAMT").value <> 0 Then
                                Text71.Text = Trim(Format(Rs6.Fields("DSCNTAMT").value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").value
                            Else
                                Text71.Text = "0"
                                OTAMT = 0
                            End If

                            ' PPINO takes the row's own order number when it is non-blank and
                            ' falls back to PINO. After the loop it holds the value from the last
                            ' non-ZZZZZZZZ row, and that value is what reaches Rs2 below.
                            If Not IsDBNull(Rs6.Fields("ODRNBR").value) AndAlso Not Trim(Rs6.Fields("ODRNBR").value) = "" Then
                                PPINO = Rs6.Fields("ODRNBR").value
                            Else
                                PPINO = PINO
                            End If
                            ' Each block below puts the raw value in a Text4xx box and a formatted
                            ' copy in the matching Text8xx box. Null or zero resets both, so
                            ' nothing from the previous row remains when this row is printed.
                            If Not IsDBNull(Rs6.Fields("UNPCNT").value) AndAlso Rs6.Fields("UNPCNT").value <> 0 Then
                                Text431.Text = Rs6.Fields("UNPCNT").value
                                Text831.Text = Trim(Format(Rs6.Fields("UNPCNT").value, "###.##")) & "%"
                            Else
                                Text431.Text = 0
                                Text831.Text = ""
                            End If
                            If Not IsDBNull(Rs6.Fields("TAXPCNT").value) AndAlso Rs6.Fields("TAXPCNT").value <> 0 Then
                                Text432.Text = Rs6.Fields("TAXPCNT").value
                                ' Tax is shown with three decimals, e.g. 5 becomes 5.000.
                                Text832.Text = Trim(Format(Rs6.Fields("TAXPCNT").value, "##0.000"))
                            Else
                                Text432.Text = 0
                                Text832.Text = "0"
                            End If
                            ' Remark texts are trimmed, and null or all-blank values clear their
                            ' box.
                            If Not IsDBNull(Rs6.Fields("INARMK").value) AndAlso Not Trim(Rs6.Fields("INARMK").value) = "" Then
                                Text833.Text = Trim(Rs6.Fields("INARMK").value)
                            Else
                                Text833.Text = ""
                            End If
                            If Not IsDBNull(Rs6.Fields("OTINA").value) AndAlso Rs6.Fields("OTINA").value <> 0 Then
                                Text434.Text = Rs6.Fields("OTINA").value
                                Text834.Text = Trim(Format(Rs6.Fields("OTINA").value, "##,###,##0.00"))
                            Else
                                Text434.Text = 0
                                Text834.Text = "0"
                            End If
                            If Not IsDBNull(Rs6.Fields("INBRMK").value) AndAlso Not Trim(Rs6.Fields("INBRMK").value) = "" Then
                                Text835.Text = Trim(Rs6.Fields("INBRMK").value)
                            Else
                                Text835.Text = ""
                            End If
                            If Not IsDBNull(Rs6.Fields("OTINB").value) AndAlso Rs6.Fields("OTINB").value <> 0 Then
                                Text436.Text = Rs6.Fields("OTINB").value
                                Text836.Text = Trim(Format(Rs6.Fields("OTINB").value, "##,###,##0.00"))
                            Else
                                Text436.Text = 0
                                Text836.Text = "0"
                            End If
                            If Not IsDBNull(Rs6.Fields("OUTARMK").value) AndAlso Not Trim(Rs6.Fields("OUTARMK").value) = "" Then
                                Text837.Text = Trim(Rs6.Fields("OUTARMK").value)
                            Else
                                Text837.Text = ""
                            End If
                            If Not IsDBNull(Rs6.Fields("OTOUTA").value) AndAlso Rs6.Fields("OTOUTA").value <> 0 Then
                                Text438.Text = Rs6.Fields("OTOUTA").value
                                Text838.Text = Trim(Format(Rs6.Fields("OTOUTA").value, "##,###,##0.00"))
                            Else
                                Text438.Text = 0
                                Text838.Text = "0"
                            End If
                            If Not IsDBNull(Rs6.Fields("OUTBRMK").value) AndAlso Not Trim(Rs6.Fields("OUTBRMK").value) = "" Then
                                Text839.Text = Trim(Rs6.Fields("OUTBRMK").value)
                            Else
                                Text839.Text = ""
                            End If
                            If Not IsDBNull(Rs6.Fields("OTOUTB").value) AndAlso Rs6.Fields("OTOUTB").value <> 0 Then
                                Text440.Text = Rs6.Fields("OTOUTB").value
                                Text840.Text = Trim(Format(Rs6.Fields("OTOUTB").value, "##,###,##0.00"))
                            Else
                                Text440.Text = 0
                                Text840.Text = "0"
                            End If
                            If Not IsDBNull(Rs6.Fields("ADVAMT").value) AndAlso Rs6.Fields("ADVAMT").value <> 0 Then
                                Text441.Text = Rs6.Fields("ADVAMT").value
                                Text841.Text = Trim(Format(Rs6.Fields("ADVAMT").value, "##,###,##0.00"))
                            Else
                                Text441.Text = 0
                                Text841.Text = "0"
                            End If

                            ' In marked-only mode, only rows whose trimmed CHOS1 is * are printed;
                            ' in the other mode every row reaching here is printed.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").value) = "*" Then
                                    ' MFA and FAQTY are set, and the cleared mark is saved, before
                                    ' the print call, so a row sent to print does not stay marked.
                                    MFA = Rs6.Fields("CODE").value
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").value = ""
                                    Rs6.Update()
                                    ' PRTFORM picks the layout: CHOITEMPRT uses OdrpForChooseItem,
                                    ' and any other value uses Odrp.
                                    If PRTFORM = "CHOITEMPRT" Then
                                        OdrpForChooseItem()
                                    Else
                                        Odrp()
                                    End If
                                End If
                            Else
                                MFA = Rs6.Fields("CODE").value
                                FAQTY = FAQTY + 1
                                Rs6.Fields("CHOS1").value = ""
                                Rs6.Update()
                                If PRTFORM = "CHOITEMPRT" Then
                                    OdrpForChooseItem()
                                Else
                                    Odrp()
                                End If
                            End If
                        End If
                        Rs6.MoveNext()
                    Else
                        ' If FSTPRT reads STOP while walking, each remaining row only has its mark
                        ' cleared and is not printed.
                        Rs6.Fields("CHOS1").value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop
                ' Conn6 is closed only outside the LOCAL and AZURE modes, and RsOp6 is set to N
                ' alongside the close.
                Rs6.Close()
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                    Conn6.Close()
                End If
                RsOp6 = "N"
                ' The form moves to the top-left and is resized by the ScrRate factors, then
                ' ControlHide runs again while the history and Rs2 updates follow.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                Me.Text = "     系 統 處 理 資 料 中 !!!! "
                ControlHide()
                If GoVer = "LOCAL" Then
                    HisDocType = "OD"
                    ' In LOCAL mode, the history row for (PINO, OD) is added only when the
                    ' PINOTYPE index seek finds none, so repeated prints leave a single row. An
                    ' empty table skips the seek and adds the row directly.
                    If PiHisRs.RecordCount > 0 Then
                        PiHisRs.Requery()
                        PiHisRs.Index = "PINOTYPE"
                        PiHisRs.Seek(New Object() {PINO, HisDocType}, SeekEnum.adSeekFirstEQ)
                        If PiHisRs.EOF Then
                            PiHisRs.AddNew()
                            PiHisRs.Fields("COMEINDATE").value = Today()
                            PiHisRs.Fields("DOCTYPE").value = HisDocType
                            PiHisRs.Fields("PINUMBER").value = PINO
                            PiHisRs.Fields("STATUS").value = ""
                            PiHisRs.Fields("CHOS").value = ""
                            PiHisRs.Update()
                        End If
                    Else
                        PiHisRs.AddNew()
                        PiHisRs.Fields("COMEINDATE").value = Today()
                        PiHisRs.Fields("DOCTYPE").value = HisDocType
                        PiHisRs.Fields("PINUMBER").value = PINO
                        PiHisRs.Fields("STATUS").value = ""
                        PiHisRs.Fields("CHOS").value = ""
                        PiHisRs.Update()
                    End If
                Else
                    ' Outside LOCAL, HKS cases write history here, before the Rs2 update; every
                    ' other case type calls OdrToHistory after it.
                    If CaseType = "HKS" Then
                        OdrToHistory()
                    End If
                End If
                ' Requery refreshes Rs2 before seeking PINO on the PINUMBER index; if no row
                ' matches, Rs2 is left unchanged and MPUMK is not set.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    ' PUMRK becomes P and MPUMK mirrors it; only the listed ST case types also get
                    ' PPINO written to ODRNBR.
                    Rs2.Fields("PUMRK").value = "P"
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "STB" Then
                        Rs2.Fields("ODRNBR").value = PPINO
                    End If
                    Rs2.Update()
                    MPUMK = "P"
                End If
                If Not CaseType = "HKS" Then
                    OdrToHistory()
                End If
                ' MQTY is reset and CloseRsConn runs before the end button appears, so the screen
                ' is left with no further work pending.
                MQTY = 0
                CloseRsConn()

                ' The end button is moved, resized and relabelled to confirm printing finished;
                ' clicking it is how the user leaves.
                CmdEnd.Visible = True
                CmdEnd.Text = "印好了, 請點一下這裏 !!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 2600
            Else
                ' With no rows in Rs6, nothing is printed, marked or written to history. The
                ' recordsets are closed, and a wider end button explains how to redo the order
                ' print before leaving.
                Rs6.Close()
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                    Conn6.Close()
                End If
                RsOp6 = "N"
                CloseRsConn()
                Me.Top = 0
                Me.Left = 0
                Me.Height = ScrRate * 6900
                Me.Width = ScrRate2 * 9600
                CmdEnd.Visible = True
                CmdEnd.Text = "此張訂單沒有建會計檔, 請重新進入訂單列印或轉EXCEL, 於折扣選項中選 [要重算折扣], 目前請點一下這裏離開 !!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If
        Else
            ' On cancel, Rs6 and Conn6 are closed the same way as on the print path, but no
            ' history, Rs2 mark or CloseRsConn call happens. The end button reports the cancel.
            FSTPRT = "STOP"
            Rs6.Close()
            If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = "N"
            CmdEnd.Visible = True
            CmdEnd.Text = "你選擇了取消, 請點一下這裏 !!"
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 3500
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 2600

        End If
    End Sub

End Class
