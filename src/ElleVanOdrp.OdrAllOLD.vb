' Stamps the order and delivery dates from Text80 and Text81 onto every TABLE1 row through the Rs6
' recordset, then hands the selected order rows to Odrp one at a time. For each row it first loads
' that row's remarks, discount and order number into form fields and shared variables, then sets
' MFA to the row's code before calling Odrp. Afterwards it marks the matching PINO record in Rs2
' with "P" and the same dates, and runs OdrToHistory unless CaseType is "HKS". Finally it shows
' CmdEnd with a closing message.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Dim OMK As Object
    Dim OTAMT As Object
    Dim PPINO As String
    ''' <summary>
    ''' FAQTY counts the rows passed to Odrp in one run and is reset to zero before the loop.
    ''' </summary>
    Dim FAQTY As Double
    Sub OdrAllOLD()
        ControlHide()
        OurNameChk()
        FSTPRT = "Y"
        If FSTPRT <> "STOP" Then
            ' RsOp6 records whether Rs6 is open, so an open recordset is closed and reopened
            ' before its Source is replaced.
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                ReOpenRs6()
            End If
            ' Rows come back ordered by CODE, so Odrp runs in code order.
            Rs6.Source = "SELECT CODE,SNME,PINUMBER,ODRNBR,ODRDTE,DELDTE,ODRAMT,NETAMT,DSCNT,DSCNTAMT,ADVAMT,ADVUSED,ADVREST," & _
    "TARAMT,TSHAMT,PARAMT,PSHAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20," & _
    "RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,CHOS1,CHOS2 FROM TABLE1 ORDER BY CODE"
            Rs6.Open()
            If Rs6.RecordCount > 0 Then
                Rs6.MoveFirst()
                FAQTY = 0
                While Not Rs6.EOF
                    If FSTPRT <> "STOP" Then
                        ' Empty or unparseable date text stores 0 instead of keeping the row's
                        ' previous date.
                        If IsDate(Text80.Text) = True Then
                            Rs6.Fields("ODRDTE").Value = Text80.Text
                        Else
                            Rs6.Fields("ODRDTE").Value = 0
                        End If
                        If IsDate(Text81.Text) = True Then
                            Rs6.Fields("DELDTE").Value = Text81.Text
                        Else
                            Rs6.Fields("DELDTE").Value = 0
                        End If
                        Rs6.Update()
                        ' The row coded "ZZZZZZZZ" still gets its dates saved but is never loaded
                        ' into the form or passed to Odrp.
                        If Rs6.Fields("CODE").Value <> "ZZZZZZZZ" Then
                            ' Maps controls to remark columns by offset: I=3 fills Text73 from
                            ' RMK01, and I=32 fills Text732 from RMK30.
                            For I As Integer = 3 To 32
                                OMK = "RMK" & Format(I - 2, "00")
                                If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                    Me.Controls("Text7" & I).Text = Rs6.Fields(OMK).Value
                                Else
                                    Me.Controls("Text7" & I).Text = ""
                                End If
                            Next
                            If IsDBNull(Rs6.Fields("DSCNT").Value) = False AndAlso Rs6.Fields("DSCNT").Value <> 0 Then
                                ' Right-aligns the percentage in five characters before the "%";
                                ' for example, 12.5 formats as "12.5", gets one leading space and
                                ' shows " 12.5%".
                                Text70.Text = Space(5 - Len(Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")))) & Trim(Format(Rs6.Fields("DSCNT").Value, "##.##")) & "%"
                            Else
                                Text70.Text = Space(6)
                            End If
                            If IsDBNull(Rs6.Fields("DSCNTAMT").Value) = False AndAlso Rs6.Fields("DSCNTAMT").Value <> 0 Then
                                ' Pads the amount to thirteen characters; for example, 1234.5
                                ' formats as "1,234.50" (eight characters) and gets five leading
                                ' spaces.
                                Text71.Text = Space(13 - Len(Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00")))) & Trim(Format(Rs6.Fields("DSCNTAMT").Value, "##,###,##0.00"))
                                OTAMT = Rs6.Fields("DSCNTAMT").Value
                            Else
                                Text71.Text = Space(13)
                                OTAMT = 0
                            End If
                            ' An empty or null order number falls back to the shared PINO.
                            If IsDBNull(Rs6.Fields("ODRNBR").Value) = False AndAlso Rs6.Fields("ODRNBR").Value <> "" Then
                                PPINO = Rs6.Fields("ODRNBR").Value
                            Else
                                PPINO = PINO
                            End If
                            ' With OptKind2 checked, only rows marked "*" in CHOS1 are processed,
                            ' and the mark is cleared and saved before Odrp runs; otherwise every
                            ' non-"ZZZZZZZZ" row is processed.
                            If OptKind2.Checked = True Then
                                If Trim(Rs6.Fields("CHOS1").Value) = "*" Then
                                    MFA = (Rs6.Fields("CODE").Value)
                                    FAQTY = FAQTY + 1
                                    Rs6.Fields("CHOS1").Value = ""
                                    Rs6.Update()
                                    Odrp()
                                End If
                            Else
                                MFA = (Rs6.Fields("CODE").Value)
                                FAQTY = FAQTY + 1
                                Odrp()
                            End If
                        End If
                    Else
                        ' Once FSTPRT equals "STOP", the remaining rows are not processed; only
                        ' their CHOS1 mark is cleared.
                        Rs6.Fields("CHOS1").Value = ""
                        Rs6.Update()
                    End If
                    Rs6.MoveNext()
                End While
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                ' Requery refreshes Rs2 before the indexed seek on PINO, and nothing is written if
                ' no record matches.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PINO)
                If Rs2.EOF = False Then
                    Rs2.Fields("PUMRK").Value = "P"
                    If IsDate(Text80.Text) = True Then
                        Rs2.Fields("ODRDTE").Value = Text80.Text
                    Else
                        Rs2.Fields("ODRDTE").Value = 0
                    End If
                    If IsDate(Text81.Text) = True Then
                        Rs2.Fields("DELDTE").Value = Text81.Text
                    Else
                        Rs2.Fields("DELDTE").Value = 0
                    End If
                    Rs2.Update()
                Else
                End If
                ' Form position and size are scaled by ScrRate for height and ScrRate2 for width.
                Me.Top = ScrRate * 0
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600
                Me.Text = "     系 統 處 理 資 料 中 !!!!  "
                ' For CaseType "HKS" no history step is taken; every other case calls
                ' OdrToHistory.
                If CaseType = "HKS" Then
                    If Trim(MPUMK) = "" Then
                    End If
                Else
                    OdrToHistory()
                End If
                MQTY = 0
                CmdEnd.Visible = True
                ' The message says the per-factory order Excel sheets were written to a folder
                ' named after PINO under C:\EXCEL-ODR\.
                CmdEnd.Text = "轉好了, 請點一下這裏 !! 各工廠訂單的 EXCEL 表都被轉到 C:\EXCEL-ODR\" & PINO & " 的資料夾中了 !!!"
                CmdEnd.Top = ScrRate * 2500
                CmdEnd.Left = ScrRate2 * 500
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 8600
            Else
                ' An empty TABLE1 closes both the Rs6 and Rs1 connections, and the message tells
                ' the user no accounting file exists for this order and to re-enter with discount
                ' recalculation chosen.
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
        Else
            ' This branch closes every open recordset and connection, closes the form and returns
            ' to EXPALL.
            FSTPRT = "STOP"
            Me.Top = 0
            Me.Left = 0
            Me.Height = ScrRate * 7200
            Me.Top = ScrRate * 9600
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

End Class
