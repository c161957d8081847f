' Handles the CmdDo click. It walks the Rs6 order rows and, for each row it outputs, loads that
' row's dates, remarks, discount, percentages and extra amounts into the form's text boxes and
' shared fields, then calls OdrpWithPicture or Odrp depending on PRTFORM. Rows coded ZZZZZZZZ are
' passed over. With OptKind2 checked, only rows marked "*" in CHOS1 are output, and each output
' row has its mark cleared and saved. After the loop it closes Rs6, records order history, marks
' the Rs2 header row for PINO with PUMRK "P", closes connections and turns CmdEnd into the exit
' button. When Rs6 is empty it closes everything and shows CmdEnd with an explanatory message
' instead.
Imports Microsoft.Office.Interop

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Private Sub CmdDo_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDo.Click

        ControlHide()
        ' Excel is started here only to read its version into ExcelVer. The instance is quit and
        ' released at once, and only the version string is kept.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
 
        FSTPRT = "Y"

        If FSTPRT <> "STOP" Then
            AA = RsOp1
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                ' FAQTY counts the rows handed to the output routines during this loop.
                FAQTY = 0
                Do While Rs6.EOF = False
                    If FSTPRT <> "STOP" Then

                        ' 12/30/1899 is the OLE Automation zero date, which is treated here as a
                        ' blank date. A row with a real date shows it. A blank row gets whatever
                        ' valid date Text80 already holds, so it inherits the date of an earlier
                        ' row in the loop.
                        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
                            Text80.Text = Rs6.Fields("ODRDTE").Value
                        Else
                            If IsDate(Text80.Text) = True Then
                                Rs6.Fields("ODRDTE").Value = Text80.Text
                                Rs6.Update()
                            End If
                        End If

                        ' Follows the same blank-date rule as ODRDTE, using Text81 as the
                        ' carried-over delivery date.
                        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
                            Text81.Text = Rs6.Fields("DELDTE").Value
                        Else
                            If IsDate(Text81.Text) = True Then
                                Rs6.Fields("DELDTE").Value = Text81.Text
                                Rs6.Update()
                            End If
                        End If

                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            ' Maps remark fields to text boxes by offset. For example, de = 3
                            ' gives RMK01 into Text73, and de = 22 gives RMK20 into Text722. A
                            ' null remark clears its box, so nothing from the previous row
                            ' remains.
                            For de As Integer = 3 To 22
                                OMK = "RMK" & Format(de - 2, "00")
                                If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                    Me.Controls("Text7" & de).Text = Rs6.Fields(OMK).Value
                                Else
                                    Me.Controls("Text7" & de).Text = ""
                                End If
                            Next

                            ' ZZD holds the discount percent, or 0 when the field is null or zero.
                            ' With "##.##", a value of 12.5 shows as "12.5%".
                            If IsDBNull(Rs6.Fields("DSCNT").Value) = False AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                ZZD = Rs6.Fields("DSCNT").Value
                                Text70.Text = Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                ZZD = 0
                                Text70.Text = "0"
                            End If

                            ' OTAMT takes the discount amount, or 0 when it is null or zero.
                            ' "##,###,##0.00" turns 1234.5 into "1,234.50".
                            If IsDBNull(Rs6.Fields("DSCNTAMT").Value) = False AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                Text71.Text = Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text71.Text = "0"
                                OTAMT = 0
                            End If

                            ' PPINO uses the row's own order number and falls back to PINO when it
                            ' is null or blank. Rs2.ODRNBR may later be written from it.
                            If IsDBNull(Rs6.Fields("ODRNBR").Value) = False AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If

                            ' Each charge below fills a pair of boxes: the Text43x box keeps the
                            ' raw value, and the Text83x box keeps the formatted text. A null or
                            ' zero value gives 0 in the raw box and "" or "0" in the formatted
                            ' one.
                            If IsDBNull(Rs6.Fields("UNPCNT").Value) = False AndAlso Rs6.Fields("UNPCNT").Value <> 0 Then
                                Text431.Text = Rs6.Fields("UNPCNT").Value
                                Text831.Text = Trim(Format(Rs6.Fields("UNPCNT").Value, "###.##")) & "%"
                            Else
                                Text431.Text = 0
                                Text831.Text = ""
                            End If

                            If IsDBNull(Rs6.Fields("TAXPCNT").Value) = False AndAlso Rs6.Fields("TAXPCNT").Value <> 0 Then
                                Text432.Text = Rs6.Fields("TAXPCNT").Value
                                ' "##0.000" shows a tax percent of 5 as "5.000".
                                Text832.Text = Trim(Format(Rs6.Fields("TAXPCNT").Value, "##0.000"))
                            Else
                                Text432.Text = 0
                                Text832.Text = "0"
                            End If

                            ' Each remark field is trimmed, and null or all-blank values become
                            ' empty text.
                            If IsDBNull(Rs6.Fields("INARMK").Value) = False AndAlso Trim(Rs6.Fields("INARMK").Value) <> "" Then
                                Text833.Text = Trim(Rs6.Fields("INARMK").Value)
                            Else
                                Text833.Text = ""
                            End If

                            If IsDBNull(Rs6.Fields("OTINA").Value) = False AndAlso Rs6.Fields("OTINA").Value <> 0 Then
                                Text434.Text = Rs6.Fields("OTINA").Value
                                Text834.Text = Trim(Format(Rs6.Fields("OTINA").Value, "##,###,##0.00"))
                            Else
                                Text434.Text = 0
                                Text834.Text = "0"
                            End If

                            If IsDBNull(Rs6.Fields("INBRMK").Value) = False AndAlso Trim(Rs6.Fields("INBRMK").Value) <> "" Then
                                Text835.Text = Trim(Rs6.Fields("INBRMK").Value)
                            Else
                                Text835.Text = ""
                            End If

                            If IsDBNull(Rs6.Fields("OTINB").Value) = False AndAlso Rs6.Fields("OTINB").Value <> 0 Then
                                Text436.Text = Rs6.Fields("OTINB").Value
                                Text836.Text = Trim(Format(Rs6.Fields("OTINB").Value, "##,###,##0.00"))
                            Else
                                Text436.Text = 0
                                Text836.Text = "0"
                            End If

                            If IsDBNull(Rs6.Fields("OUTARMK").Value) = False AndAlso Trim(Rs6.Fields("OUTARMK").Value) <> "" Then
                                Text837.Text = Trim(Rs6.Fields("OUTARMK").Value)
                            Else
                                Text837.Text = ""
                            End If

                            If IsDBNull(Rs6.Fields("OTOUTA").Value) = False AndAlso Rs6.Fields("OTOUTA").Value <> 0 Then
                                Text438.Text = Rs6.Fields("OTOUTA").Value
                                Text838.Text = Trim(Format(Rs6.Fields("OTOUTA").Value, "##,###,##0.00"))
                            Else
                                Text438.Text = 0
                                Text838.Text = "0"
                            End If


                            If IsDBNull(Rs6.Fields("OUTBRMK").Value) = False AndAlso Trim(Rs6.Fields("OUTBRMK").Value) <> "" Then
                                Text839.Text = Trim(Rs6.Fields("OUTBRMK").Value)
                            Else
                                Text839.Text = ""
                            End If

                            If IsDBNull(Rs6.Fields("OTOUTB").Value) = False AndAlso Rs6.Fields("OTOUTB").Value <> 0 Then
                                Text440.Text = Rs6.Fields("OTOUTB").Value
                                Text840.Text = Trim(Format(Rs6.Fields("OTOUTB").Value, "##,###,##0.00"))
                            Else
                                Text440.Text = 0
                                Text840.Text = "0"
                            End If

                            If IsDBNull(Rs6.Fields("ADVAMT").Value) = False AndAlso Rs6.Fields("ADVAMT").Value <> 0 Then
                                Text441.Text = Rs6.Fields("ADVAMT").Value
                                Text841.Text = Trim(Format(Rs6.Fields("ADVAMT").Value, "##,###,##0.00"))
                            Else
                                Text441.Text = 0
                                Text841.Text = "0"
                            End If

                            ' MDLR and PrintLang are refreshed for every row before Odrp or
                            ' OdrpWithPicture runs.
                            MDLR = Rs6.Fields("CDLR").Value
                            PrintLang = Rs6.Fields("ODRLANG").Value

                            ' In selective mode, only rows whose trimmed CHOS1 is "*" are output.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    MFA = Rs6.Fields("CODE").Value
                                    FAQTY = FAQTY + 1
                                    ' The mark is cleared and saved before the output routine
                                    ' runs, so a printed row is no longer marked as chosen.
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    If PRTFORM = "ODRPICTURE" Then
                                        OdrpWithPicture()
                                    Else
                                        Odrp()
                                    End If
                                End If
                            Else
                                ' Without OptKind2, every row not coded ZZZZZZZZ is output, and
                                ' its CHOS1 is cleared the same way.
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
                        End If

                        Rs6.MoveNext()
                    Else
                        ' Once FSTPRT reads "STOP", the remaining rows are not output, but their
                        ' CHOS1 marks are still cleared while the loop runs to EOF.
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop
                Rs6.Close()
                ' Conn6 is closed here only when GoVer is neither LOCAL nor AZURE. RsOp6 = "N"
                ' then records that Rs6 is closed.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"

                ' The form is moved to the top-left corner and resized, with sizes scaled by
                ' ScrRate vertically and ScrRate2 horizontally.
                Top = ScrRate * 0
                Left = ScrRate2 * 0
                Height = ScrRate * 7200
                Width = ScrRate2 * 9600
                Me.Text = "     系 統 處 理 資 料 中 !!!! "

                ControlHide()
                ' For history, HKS cases that are not LOCAL call OdrToHistory before the Rs2
                ' update. LOCAL writes a PiHisRs row of type "OD" itself.
                If GoVer <> "LOCAL" Then
                    If CaseType = "HKS" Then
                        OdrToHistory()
                    End If
                Else
                    HisDocType = "OD"
                    ' When PiHisRs already has rows, the code seeks PINO plus "OD" on the PINOTYPE
                    ' index and adds a row only if that seek reaches EOF, so one PINO gets at most
                    ' one "OD" entry from here. An empty table gets its row directly.
                    If PiHisRs.RecordCount > 0 Then
                        PiHisRs.Requery()
                        PiHisRs.Index = "PINOTYPE"
                        PiHisRs.Seek(New Object() {PINO, HisDocType})
                        If PiHisRs.EOF = True Then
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

                ' Requery refreshes Rs2 before seeking PINO on the PINUMBER index. If no header
                ' row matches, Rs2 and MPUMK are left unchanged.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PINO)
                If Rs2.EOF = False Then
                    Rs2.Fields("PUMRK").Value = "P"
                    ' Only the ST case types copy PPINO back into the header's ODRNBR.
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "STB" Then
                        Rs2.Fields("ODRNBR").Value = PPINO
                    End If
                    Rs2.Update()
                    MPUMK = "P"
                End If

                ' Case types other than HKS call OdrToHistory here, after the header update, and
                ' this holds whatever GoVer is.
                If CaseType <> "HKS" Then OdrToHistory()

                MQTY = 0
                ' CloseRsConn runs only after every recordset update above has finished.
                Call CloseRsConn()
                Me.CmdEnd.Visible = True
                ' CmdEnd is reused as a full-width completion button whose text names the PINO
                ' folder that receives the generated sheets.
                Me.CmdEnd.Text = "轉好了, 請點一下這裏 !! 各工廠訂單的 EXCEL 表都被轉到 C:\EXCEL-ODR\" & PINO & " 的資料夾中了 !!!"
                Me.CmdEnd.Top = ScrRate * 2500
                Me.CmdEnd.Left = ScrRate2 * 500
                Me.CmdEnd.Height = ScrRate * 800
                Me.CmdEnd.Width = ScrRate2 * 8600

            Else
                ' With no rows in Rs6, nothing is output. The code closes Rs6, Conn6 (under the
                ' same GoVer rule) and the shared connections.
                Rs6.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"
                Call CloseRsConn()

                Me.Top = 0
                Me.Left = 0
                Me.Height = ScrRate * 6900

                Me.Width = ScrRate2 * 9600

                Me.CmdEnd.Visible = True
                ' This message tells the user that no accounting file exists for the order, and
                ' that they should re-enter order printing or Excel export and choose to
                ' recalculate the discount.
                Me.CmdEnd.Text = "此張訂單沒有建會計檔, 請重新進入訂單列印或轉EXCEL, 於折扣選項中選 [要重算折扣], 目前請點一下這裏離開 !!"
                Me.CmdEnd.Top = ScrRate * 2500
                Me.CmdEnd.Left = ScrRate2 * 3500
                Me.CmdEnd.Height = ScrRate * 800
                Me.CmdEnd.Width = ScrRate2 * 3600

            End If
        Else
            FSTPRT = "STOP"
            '===================================================================
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 6900

            Me.Top = ScrRate * 9600
            '===================================================================

            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If

    End Sub
End Class
