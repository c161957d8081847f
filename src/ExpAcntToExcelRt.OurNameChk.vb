' Gathers sender and recipient contact details from the code table, sets up the order-number
' prompt, and routes the form's save and go buttons. OurNameChk looks up the code typed in
' Text5(0) and then the recipient code in ExpTableStru.MCSTM, both through Rs8. It formats name,
' address, phone, fax and e-mail into ExpTableStru and the M variables, then closes Rs8 and Conn8.
' Both button handlers branch on whether ExpTableStru.PRTFORM is "CAC".
Imports ADODB

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub OurNameChk()
        '==
        If Trim(Text5(0).Text) <> "" Then
            '== 公司名稱

            If RsOp8 <> "Y" Then OpenRs8()

            ' Requery refreshes the rows before the seek, and Seek on the CODE index stops at the
            ' first exact match; EOF afterwards means no record has that code.
            Rs8.Requery()
            Rs8.Index = "CODE" '代號檔
            Rs8.Seek(Trim(Text5(0).Text), SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    ExpTableStru.OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    ExpTableStru.OURCO = ""
                End If
                '== 地址 
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ' ADD2 is joined to ADD1 with no separator, and only when ADD1 is non-blank,
                    ' so "No. 5" and "Lane 3" give "No. 5Lane 3".
                    ExpTableStru.OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                Else
                    ExpTableStru.OURADD1 = ""
                End If
                '== 電話 
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    ' The "TEL: " label is added only to a non-blank value, so a blank phone gives
                    ' an empty string rather than a bare label.
                    ExpTableStru.OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                Else
                    ExpTableStru.OURTEL = ""
                End If
                '== 傳真機
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    ExpTableStru.OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                Else
                    ExpTableStru.OURFAX = ""
                End If
                '== EMAIL
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    ExpTableStru.OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    ExpTableStru.OUREMAIL = ""
                End If
            Else
                ExpTableStru.OURCO = ""
                ExpTableStru.OURADD1 = ""
                ExpTableStru.OURADD2 = ""
                ExpTableStru.OURTEL = ""
                ExpTableStru.OURFAX = ""
                ExpTableStru.OUREMAIL = ""
            End If
        Else
            ExpTableStru.OURCO = ""
            ExpTableStru.OURADD1 = ""
            ExpTableStru.OURADD2 = ""
            ExpTableStru.OURTEL = ""
            ExpTableStru.OURFAX = ""
            ExpTableStru.OUREMAIL = ""
            ' With no company code entered, the recipient fields are cleared here as well, but the
            ' lookup below refills them from MCSTM.
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MMAIL = ""
        End If
        'mcstm = 收件人 廠代號
        If RsOp8 <> "Y" Then OpenRs8()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            If Trim(Rs8.Fields("NAME").Value) <> "" Then
                ' Name and mail code are joined by one space, so "ACME" and "100" give "ACME 100".
                MNAME = Trim(Rs8.Fields("NAME").Value) & " " & Trim(Rs8.Fields("MAILCODE").Value)
            Else
                MNAME = ""
            End If
            '== 住址 
            If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                MADD = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
            Else
                MADD = ""
            End If


            '== 電話 
            If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                MTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
            Else
                MTEL = ""
            End If

            '== 傳真機
            If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                MFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
            Else
                MFAX = ""
            End If
            '== EMAIL
            If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                MMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
            Else
                MMAIL = ""
            End If
            '== 統編
            If Trim(Rs8.Fields("UNINBR").Value) <> "" Then
                ' MUNI is set only by this recipient lookup; the company block above never sets
                ' it.
                MUNI = "統編: " & Trim(Rs8.Fields("UNINBR").Value)
            Else
                MUNI = ""
            End If

        Else
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MUNI = ""
            MMAIL = ""
        End If


        ' Closing the recordset and connection and setting RsOp8 to "N" keeps the flag true to the
        ' state, so the next lookup reopens through OpenRs8.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
    End Sub
    Public Sub RcrdItemSeek()

        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2; the label spans 0 to
        ' 6500 and the box starts at 6500, so both sit on one row.
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "

        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        ' Order numbers are capped at 14 characters, and focus goes to the box so the ENTER key
        ' lands there.
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()

    End Sub
    Private Sub CmdSave_Click(eventSender As Object, eventArgs As System.Windows.Forms.MouseEventArgs)
        If ExpTableStru.PRTFORM = "CAC" Then
            OdFaAcntSave()
        Else
            PaySave()
        End If
    End Sub
    Private Sub CmdGo_Click(eventSender As Object, eventArgs As System.Windows.Forms.MouseEventArgs)

        If ExpTableStru.PRTFORM = "CAC" Then
            ' This branch accepts both "Y" and "y"; the non-CAC branch below accepts only "Y".
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                '==== 要列印  
                If CaseType = "HKS" Then
                    ' For HKS cases a value of "3" in Text5(5) skips AmtPrt; any other value
                    ' prints.
                    If Trim(Text5(5).Text) = "3" Then
                        '== 空運
                    Else
                        AmtPrt()
                    End If
                Else
                    AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!! ", vbOKOnly)
                ' When printing is declined, the connections are closed, this form is closed and
                ' EXPALL is shown.
                CloseRsConn()
                Close()
                EXPALL.Show()
            End If
        Else
            If PORN = "Y" Then
            Else

                MsgBox("處理好了 !!!! ", vbOKOnly)
                ' The non-CAC path closes the connections but leaves this form open.
                CloseRsConn()
            End If
        End If

    End Sub

End Class
