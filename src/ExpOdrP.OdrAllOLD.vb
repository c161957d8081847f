' Builds the per-factory orders for one PI by walking every TABLE1 row in CODE order. Each row
' gets the order and delivery dates from Text80 and Text81, then fills the remark, discount and
' amount boxes and the shared ExpTableStru before Odrp is called for that factory. After the loop,
' the matching Rs2 record is flagged "P" with the same dates, OdrToHistory runs unless CaseType is
' "HKS", and CmdEnd becomes the exit prompt. RsOp6 and RsOp1 track whether the Rs6 and Rs1
' recordsets are open, and each close resets its flag to "N".
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the field name built in the remark loop, such as "RMK01".
    ''' </summary>
    Dim OMK As Object '檢查用MK
    ''' <summary>
    ''' Set to the row's DSCNTAMT, or 0 when that is null or zero, before Odrp runs.
    ''' </summary>
    Dim OTAMT As Object '實採金額
    Dim FSTPRT As Object '是否停 Print 0723
    ''' <summary>
    ''' Reset to 0 before the loop and raised by one for each row passed to Odrp.
    ''' </summary>
    Dim FAQTY As Double '每頁層數計算用 0723
    ''' <summary>
    ''' The row's ODRNBR when it is non-empty, otherwise ExpTableStru.PINO.
    ''' </summary>
    Dim PPINO As String '其他公司訂單用

    Sub OdrAllOLD()
        ControlHide()
        OurNameChk()
        FSTPRT = "Y" '0723
        If FSTPRT <> "STOP" Then '0723
            ' Rs6 may still be open from earlier work, so it is closed and reopened to start from
            ' a fresh connection.
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                ReOpenRs6()
            End If
            Rs6.Source = "SELECT CODE,SNME,PINUMBER,ODRNBR,ODRDTE,DELDTE,ODRAMT,NETAMT,DSCNT,DSCNTAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,RMK01,RMK02,RMK03," & _
   "RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20," & _
   "RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,CHOS1,CHOS2 FROM TABLE1 ORDER BY CODE"
            Rs6.Open()
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                FAQTY = 0 '0723
                Do While Not Rs6.EOF '0723
                    If FSTPRT <> "STOP" Then '0723
                        ' A blank or non-date entry stores 0 rather than leaving the row's old
                        ' date in place.
                        If IsDate(Text80.Text) Then
                            Rs6.Fields("ODRDTE").Value = Text80.Text
                        Else
                            Rs6.Fields("ODRDTE").Value = 0
                        End If
                        If IsDate(Text81.Text) Then
                            Rs6.Fields("DELDTE").Value = Text81.Text
                        Else
                            Rs6.Fields("DELDTE").Value = 0
                        End If
                        Rs6.Update()
                        ' Rows with CODE "ZZZZZZZZ" still get the dates but are never sent to
                        ' Odrp.
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            For I = 3 To 32 Step 1
                                OMK = "RMK" & Format(I - 2, "00")
                                If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                    Me.Controls("Text7" & I).Text = Rs6.Fields(OMK).Value
                                Else
                                    Me.Controls("Text7" & I).Text = ""
                                End If
                            Next
                            If Not IsDBNull(Rs6.Fields("DSCNT").Value) AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                ' Right-aligns the rate in five characters plus "%": 12.5 formats
                                ' as "12.5", so one space is added, giving " 12.5%". The blank
                                ' case uses six spaces to keep the same width.
                                Text70.Text = Space(5 - Len(Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                Text70.Text = Space(6)
                            End If
                            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                ' Pads to 13 characters: 1234.5 formats as "1,234.50", eight
                                ' characters, so five spaces go in front.
                                Text71.Text = Space(13 - Len(Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text71.Text = Space(13)
                                OTAMT = 0
                            End If
                            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Rs6.Fields("ODRNBR").Value <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = ExpTableStru.PINO
                            End If
                            ' With OptKind2 checked, only rows whose CHOS1 is "*" are processed,
                            ' and the mark is cleared and saved first so the row is not picked
                            ' again. Otherwise every non-ZZZZZZZZ row goes to Odrp.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    ExpTableStru.MFA = Rs6.Fields("CODE").Value
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    Odrp()
                                End If
                            Else
                                ExpTableStru.MFA = Rs6.Fields("CODE").Value
                                FAQTY = FAQTY + 1
                                Odrp()
                            End If
                        End If
                        Rs6.MoveNext()
                    Else '0723
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                        Rs6.MoveNext()
                    End If
                Loop '0723
                ' Rs2 is requeried before the seek so it reflects current data, then looked up by
                ' the PINUMBER index. No update is made when the PI is not found.
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(ExpTableStru.PINO)
                If Not Rs2.EOF Then
                    Rs2.Fields("PUMRK").Value = "P"
                    If IsDate(Text80.Text) Then
                        Rs2.Fields("ODRDTE").Value = Text80.Text
                    Else
                        Rs2.Fields("ODRDTE").Value = 0
                    End If
                    If IsDate(Text81.Text) Then
                        Rs2.Fields("DELDTE").Value = Text81.Text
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
                Text = "     系 統 處 理 資 料 中 !!!!  "
                ' In the HKS case nothing further is done here. Every other case moves the order
                ' into history.
                If CaseType = "HKS" Then
                    If Trim(ExpTableStru.MPUMK) = "" Then
                    End If
                Else
                    OdrToHistory()
                End If
                ' MQTY is zeroed once all factories are done.
                ExpTableStru.MQTY = 0
                CmdEnd.Visible = True
                CmdEnd.Text = "轉好了, 請點一下這裏 !! 各工廠訂單的 EXCEL 表都被轉到 C:\EXCEL-ODR\" & ExpTableStru.PINO & " 的資料夾中了 !!!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 8600
            Else
                ' TABLE1 had no rows, so both Rs6 and Rs1 are closed and the user is told to
                ' re-run with discount recalculation.
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Me.Top = 0
                Me.Left = 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                CmdEnd.Visible = True
                CmdEnd.Text = "此張訂單沒有建會計檔, 請重新進入訂單列印或轉EXCEL, 於折扣選項中選 [要重算折扣], 目前請點一下這裏離開 !!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 3500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 3600
            End If
        Else '0723
            ' Closes every open recordset and connection, then returns to EXPALL.
            FSTPRT = "STOP" '0723
            Me.Top = 0 '0723
            Me.Left = 0 '0723
            Me.Height = ScrRate * 7200 '0723
            Me.Width = 9600 * ScrRate '0723
            Rs6.Close() '0723
            Conn6.Close() '0723
            RsOp6 = "N" '0723
            Rs1.Close() '0723
            Conn1.Close() '0723
            RsOp1 = "N" '0723
            CloseRsConn() '0723
            Me.Close() '0723
            EXPALL.Show() '0723
        End If '0723
    End Sub

End Class
