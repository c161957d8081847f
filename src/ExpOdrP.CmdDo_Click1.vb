' Excel is started only long enough to read its version, then every record in Rs6 is walked in
' order. For each record the handler reconciles its order and delivery dates with Text80 and
' Text81, and copies its remark, discount and charge fields into form text boxes and form-level
' variables. It then calls Odrp or OdrpWithPicture, chosen by PRTFORM, with MFA, ZZD, OTAMT,
' PPINO, MDLR and PrintLang already set. With OptKind2 checked, only records marked "*" in CHOS1
' are printed; otherwise every record whose CODE is not "ZZZZZZZZ" is printed. Afterwards it
' closes Rs6, writes a history entry, sets PUMRK on the matching Rs2 row, closes connections and
' shows CmdEnd as the finishing message.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Private Sub CmdDo_Click1(sender As Object, e As EventArgs) Handles CmdDo.Click
        ControlHide()
        ' Excel is created here only to read Version into ExcelVer, then quit and released. If the
        ' COM object cannot be created, the handler fails before any record is read or changed.
        oXL = New Microsoft.Office.Interop.Excel.Application()
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
        FSTPRT = "Y"
        If FSTPRT <> "STOP" Then
            AA = RsOp1
            ' An empty Rs6 goes to the Else branch near the end, which closes the recordset and
            ' connections and shows a message in CmdEnd instead of printing anything.
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                ' FAQTY counts the records passed to a printing routine during this run. It grows
                ' by one before each Odrp or OdrpWithPicture call.
                FAQTY = 0
                DD1 = 0
                ''==[20221028]
                If IsDate(Text80.Text) Then
                    MTEXT80 = CDate(Text80.Text)
                Else
                    MTEXT80 = #12/30/1899#
                End If
                If IsDate(Text81.Text) Then
                    MTEXT81 = CDate(Text81.Text)
                Else
                    MTEXT81 = #12/30/1899#
                End If
                ' Each pass first reconciles the dates, then, unless CODE is "ZZZZZZZZ", loads the
                ' display fields and prints. MoveNext runs whatever branch was taken.
                While Not Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        ' With OptKind2 checked, records marked "*" take the dates typed on the
                        ' form and overwrite the stored ones. Each date is written and saved
                        ' separately, so a form that has only one valid date changes only that
                        ' field.
                        If OptKind2.Checked = True Then
                            If Rs6.Fields("CHOS1").Value = "*" Then
                                '---20230731 UPDATE START
                                If MTEXT80 <> #12/30/1899# Then
                                    Rs6.Fields("ODRDTE").Value = MTEXT80
                                    Rs6.Update()
                                End If
                                If MTEXT81 <> #12/30/1899# Then
                                    Rs6.Fields("DELDTE").Value = MTEXT81
                                    Rs6.Update()
                                End If
                                '---20230731 UPDATE END
                            Else
                                ' For unmarked records a stored date wins and is copied into the
                                ' box. Only a zero date is replaced from the box. Because the box
                                ' is overwritten as the loop goes on, a later dateless record
                                ' takes the previous record's date: record 1 holds 3/1 and record
                                ' 2 holds the zero date, so Text80 becomes 3/1 and record 2 is
                                ' saved with 3/1.
                                If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
                                    Text80.Text = Rs6.Fields("ODRDTE").Value
                                Else
                                    If IsDate(Text80.Text) Then
                                        Rs6.Fields("ODRDTE").Value = Text80.Text
                                        Rs6.Update()
                                    End If
                                End If
                                If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
                                    Text81.Text = Rs6.Fields("DELDTE").Value
                                Else
                                    If IsDate(Text81.Text) Then
                                        Rs6.Fields("DELDTE").Value = Text81.Text
                                        Rs6.Update()
                                    End If
                                End If
                            End If
                        Else
                            ' With OptKind2 off, every record follows the same rule: a stored date
                            ' fills the box, and a zero date is filled from whatever the box holds
                            ' at that point in the loop.
                            If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
                                Text80.Text = Rs6.Fields("ODRDTE").Value
                            Else
                                If IsDate(Text80.Text) Then
                                    Rs6.Fields("ODRDTE").Value = Text80.Text
                                    Rs6.Update()
                                End If
                            End If
                            If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
                                Text81.Text = Rs6.Fields("DELDTE").Value
                            Else
                                If IsDate(Text81.Text) Then
                                    Rs6.Fields("DELDTE").Value = Text81.Text
                                    Rs6.Update()
                                End If
                            End If
                        End If
                        ' Records with CODE "ZZZZZZZZ" still have their dates reconciled above,
                        ' but they are not loaded, not counted, not printed, and their CHOS1 mark
                        ' is left as it is.
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            ' The loop maps remarks RMK01..RMK20 to controls Text73..Text722 by
                            ' building the name from n. For example, n=3 gives RMK01 into
                            ' "Text73", and n=22 gives RMK20 into "Text722". The lookup is by name
                            ' through Me.Controls, so renaming a box breaks this mapping.
                            For n As Integer = 3 To 22
                                OMK = "RMK" & VB.Format(n - 2, "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                    Me.Controls("Text7" & n).Text = Rs6.Fields(OMK).Value
                                Else
                                    Me.Controls("Text7" & n).Text = ""
                                End If
                            Next n

                            ' A null or zero discount gives ZZD = 0 and the text "0". Otherwise
                            ' the "##.##" format drops trailing zeros and a percent sign is added,
                            ' so 12.5 shows as "12.5%".
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                ZZD = Rs6.Fields("DSCNT").Value
                                Text70.Text = Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                ZZD = 0
                                Text70.Text = "0"
                            End If
                            ' The text gets thousands separators and two decimals, so 1234567.8
                            ' shows as "1,234,567.80". OTAMT keeps the raw number.
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                Text71.Text = Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text71.Text = "0"
                                OTAMT = 0
                            End If

                            ' PPINO falls back to PINO when ODRNBR is null or only spaces. For the
                            ' ST family of case types it is later written into Rs2's ODRNBR.
                            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If

                            ' The 43x boxes receive raw values, or 0 when the field is absent, and
                            ' the 83x boxes with the same suffix receive formatted text. An absent
                            ' UNPCNT leaves Text831 blank, while the other absent amounts show
                            ' "0".
                            If Not IsDBNull(Rs6.Fields("UNPCNT").Value) AndAlso Rs6.Fields("UNPCNT").Value <> 0 Then
                                Text431.Text = Rs6.Fields("UNPCNT").Value
                                Text831.Text = Trim(Format(Rs6.Fields("UNPCNT").Value, "###.##")) & "%"
                            Else
                                Text431.Text = 0
                                Text831.Text = ""
                            End If

                            ' The tax percentage keeps three decimals, so 5 shows as "5.000" in
                            ' Text832.
                            If Not IsDBNull(Rs6.Fields("TAXPCNT").Value) AndAlso Rs6.Fields("TAXPCNT").Value <> 0 Then
                                Text432.Text = Rs6.Fields("TAXPCNT").Value
                                Text832.Text = Trim(Format(Rs6.Fields("TAXPCNT").Value, "##0.000"))
                            Else
                                Text432.Text = 0
                                Text832.Text = "0"
                            End If

                            ' Remark fields are trimmed, and a null or all-space value gives an
                            ' empty box.
                            If Not IsDBNull(Rs6.Fields("INARMK").Value) AndAlso Trim(Rs6.Fields("INARMK").Value) <> "" Then
                                Text833.Text = Trim(Rs6.Fields("INARMK").Value)
                            Else
                                Text833.Text = ""
                            End If

                            If Not IsDBNull(Rs6.Fields("OTINA").Value) AndAlso Rs6.Fields("OTINA").Value <> 0 Then
                                Text434.Text = Rs6.Fields("OTINA").Value
                                Text834.Text = Trim(Format(Rs6.Fields("OTINA").Value, "##,###,##0.00"))
                            Else
                                Text434.Text = 0
                                Text834.Text = "0"
                            End If

                            If Not IsDBNull(Rs6.Fields("INBRMK").Value) AndAlso Trim(Rs6.Fields("INBRMK").Value) <> "" Then
                                Text835.Text = Trim(Rs6.Fields("INBRMK").Value)
                            Else
                                Text835.Text = ""
                            End If

                            If Not IsDBNull(Rs6.Fields("OTINB").Value) AndAlso Rs6.Fields("OTINB").Value <> 0 Then
                                Text436.Text = Rs6.Fields("OTINB").Value
                                Text836.Text = Trim(Format(Rs6.Fields("OTINB").Value, "##,###,##0.00"))
                            Else
                                Text436.Text = 0
                                Text836.Text = "0"
                            End If

                            If Not IsDBNull(Rs6.Fields("OUTARMK").Value) AndAlso Trim(Rs6.Fields("OUTARMK").Value) <> "" Then
                                Text837.Text = Trim(Rs6.Fields("OUTARMK").Value)
                            Else
                                Text837.Text = ""
                            End If

                            If Not IsDBNull(Rs6.Fields("OTOUTA").Value) AndAlso Rs6.Fields("OTOUTA").Value <> 0 Then
                                Text438.Text = Rs6.Fields("OTOUTA").Value
                                Text838.Text = Trim(Format(Rs6.Fields("OTOUTA").Value, "##,###,##0.00"))
                            Else
                                Text438.Text = 0
                                Text838.Text = "0"
                            End If

                            If Not IsDBNull(Rs6.Fields("OUTBRMK").Value) AndAlso Trim(Rs6.Fields("OUTBRMK").Value) <> "" Then
                                Text839.Text = Trim(Rs6.Fields("OUTBRMK").Value)
                            Else
                                Text839.Text = ""
                            End If

                            If Not IsDBNull(Rs6.Fields("OTOUTB").Value) AndAlso Rs6.Fields("OTOUTB").Value <> 0 Then
                                Text440.Text = Rs6.Fields("OTOUTB").Value
                                Text840.Text = Trim(Format(Rs6.Fields("OTOUTB").Value, "##,###,##0.00"))
                            Else
                                Text440.Text = 0
                                Text840.Text = "0"
                            End If

                            If Not IsDBNull(Rs6.Fields("ADVAMT").Value) AndAlso Rs6.Fields("ADVAMT").Value <> 0 Then
                                Text441.Text = Rs6.Fields("ADVAMT").Value
                                Text841.Text = Trim(Format(Rs6.Fields("ADVAMT").Value, "##,###,##0.00"))
                            Else
                                Text441.Text = 0
                                Text841.Text = "0"
                            End If
                            ' MDLR and PrintLang are read with no null check, once for every
                            ' record that reaches this point.
                            MDLR = Rs6.Fields("CDLR").Value
                            PrintLang = Rs6.Fields("ODRLANG").Value
                            '---20230823 UPDATE START
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    MFA = Rs6.Fields("CODE").Value
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    ' PRTFORM equal to "ODRPICTURE" selects the picture layout;
                                    ' any other value uses Odrp.
                                    If PRTFORM = "ODRPICTURE" Then
                                        OdrpWithPicture()
                                    Else
                                        Odrp()
                                    End If
                                End If
                            Else
                                MFA = Rs6.Fields("CODE").Value
                                FAQTY = FAQTY + 1
                                Rs6.Fields("CHOS1").Value = ""
                                Rs6.Update()
                                If PRTFORM = "ODRPICTURE" Then
                                    OdrpWithPicture()
                                Else
                                    Odrp()
                                End If
                            End If
                            '---20230823 UPDATE END
                        End If
                    Else
                        ' While FSTPRT is "STOP", a record is only unmarked and saved. No dates
                        ' are reconciled and nothing is printed.
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                    End If
                    Rs6.MoveNext()
                End While
                ' Conn6 is closed only when GoVer is neither "LOCAL" nor "AZURE". RsOp6 = "N"
                ' marks Rs6 as no longer open.
                Rs6.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"
                ' Form position and size are scaled by ScrRate and ScrRate2. Multiplying by 0
                ' places the form at the top-left corner.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                Me.Text = "     系 統 處 理 資 料 中 !!!! "
                ControlHide()
                ' Outside LOCAL, only the HKS case runs OdrToHistory here. Under LOCAL, PiHisRs
                ' instead gets an "OD" row for PINO, and with CaseType HKS under LOCAL,
                ' OdrToHistory does not run at all.
                If GoVer <> "LOCAL" Then
                    If CaseType = "HKS" Then
                        OdrToHistory()
                    End If
                Else
                    HisDocType = "OD"
                    ' When PiHisRs has rows, a Seek on index PINOTYPE with key (PINO, "OD") that
                    ' leaves EOF means no row matched, so one is added. When it is empty, the row
                    ' is added directly without Requery or Seek.
                    If PiHisRs.RecordCount > 0 Then
                        PiHisRs.Requery()
                        PiHisRs.Index = "PINOTYPE"
                        PiHisRs.Seek(New Object() {PINO, HisDocType}, SeekEnum.adSeekFirstEQ)

                        If PiHisRs.EOF Then
                            PiHisRs.AddNew()
                            PiHisRs.Fields("COMEINDATE").Value = Today
                            PiHisRs.Fields("DOCTYPE").Value = HisDocType
                            PiHisRs.Fields("PINUMBER").Value = PINO
                            PiHisRs.Fields("STATUS").Value = ""
                            PiHisRs.Fields("CHOS").Value = ""
                            PiHisRs.Update()
                        End If
                    Else
                        PiHisRs.AddNew()
                        PiHisRs.Fields("COMEINDATE").Value = Today
                        PiHisRs.Fields("DOCTYPE").Value = HisDocType
                        PiHisRs.Fields("PINUMBER").Value = PINO
                        PiHisRs.Fields("STATUS").Value = ""
                        PiHisRs.Fields("CHOS").Value = ""
                        PiHisRs.Update()
                    End If
                End If
                ' Rs2 is requeried and sought by PINUMBER. If no row matches, nothing is written
                ' and MPUMK keeps its earlier value.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    ' PUMRK keeps "V" or "S" and any other value becomes "P". For example, a blank
                    ' or "X" becomes "P". MPUMK then holds the trimmed result.
                    If Trim(Rs2.Fields("PUMRK").Value) = "V" Then
                        Rs2.Fields("PUMRK").Value = "V"
                    Else
                        If Trim(Rs2.Fields("PUMRK").Value) = "S" Then
                            Rs2.Fields("PUMRK").Value = "S"
                        Else
                            Rs2.Fields("PUMRK").Value = "P"
                        End If
                    End If
                    If CaseType = "ST" Or CaseType = "STA" Or CaseType = "STM" Or CaseType = "STC" Then Rs2.Fields("ODRNBR").Value = PPINO
                    Rs2.Update()
                    MPUMK = Trim(Rs2.Fields("PUMRK").Value)
                End If
                ' Every case type other than HKS runs OdrToHistory here, after PUMRK has been
                ' saved.
                If CaseType <> "HKS" Then OdrToHistory()
                MQTY = 0
                ' CloseRsConn runs after all writes to Rs2 and PiHisRs are finished.
                CloseRsConn()
                CmdEnd.Visible = True
                ' CmdEnd becomes the exit button, and its message names the folder C:\EXCEL-ODR\
                ' followed by PINO.
                CmdEnd.Text = "轉好了, 請點一下這裏 !! 各工廠訂單的 EXCEL 表都被轉到 C:\EXCEL-ODR\" & PINO & " 的資料夾中了 !!!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 8600
            Else
                ' The no-record path closes Rs6 and its connection under the same GoVer rule as
                ' the main path. It skips all history and Rs2 updates.
                Rs6.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"
                CloseRsConn()
                Me.Top = 0
                Me.Left = 0
                Me.Height = ScrRate * 6900
                Me.Width = ScrRate2 * 9600
                CmdEnd.Visible = True
                ' The message tells the user to re-enter printing and choose discount
                ' recalculation; clicking the button leaves.
                CmdEnd.Text = "此張訂單沒有建會計檔, 請重新進入訂單列印或轉EXCEL, 於折扣選項中選 [要重算折扣], 目前請點一下這裏離開 !!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If

        Else
            ' This path marks FSTPRT as "STOP", closes recordsets and connections, closes this
            ' form and shows EXPALL.
            FSTPRT = "STOP"
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 6900
            Me.Top = ScrRate * 9600
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
            CloseRsConn()
            Close()
            EXPALL.Show()
        End If
    End Sub

End Class
