' Sets up and tears down one factory's export data on a form. CmdDo_Click1 takes the factory code
' typed in, replaces symbols in it, stores it in ExpTableStru.MFA, then calls CallRs1File and
' ChkFaCstUseDlr. AddDefaultMfaDlrMea stamps the factory currency and volume unit onto every Rs1
' row, converting pack volume when the units call for it. It then creates or repairs the factory's
' row in Rs12, keyed by CODE, and refreshes the form. CloseRsConn closes only recordsets whose
' RsOp flag is "Y" and clears each flag, so a second call closes nothing more.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Sub AddDefaultMfaDlrMea()
        ' The caption shows progress while the rows are rewritten and is cleared once both tables
        ' are done.
        Me.Text = "轉換工廠 " & ExpTableStru.MFA & " 的幣別 及 材積 !!!! 請稍待 !!!"

        ' The requery picks up rows added since Rs1 was opened before the NBR index sets the walk
        ' order.
        Rs1.Requery()
        Rs1.Index = "NBR"
        If Not Rs1.EOF Then Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Cost, high, low and price currencies all become the factory currency with rate 1, so
            ' every amount on a row is taken as already in that currency.
            Rs1.Fields("CSTDLR").Value = ExpTableStru.MfaDlr
            Rs1.Fields("CFTCBM").Value = Trim(Me.Text61.Text)
            Rs1.Fields("HCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("HQRAT").Value = 1
            Rs1.Fields("LCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("LQRAT").Value = 1
            Rs1.Fields("PCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("PQRAT").Value = 1
            ' Conversion runs only when the form's unit box holds "2" and the factory's stored
            ' unit is "1". With a hypothetical rate of 0.03, PACK 10 and QNTY 4 give MEA =
            ' 10*0.03/4 = 0.075, and PACK becomes 0.3. Format rounds both to four decimals.
            If Trim(Me.Text61.Text) = "2" And (ExpTableStru.MfaMea) = "1" Then
                ' MEA must be computed before PACK is overwritten on the next line, or the rate
                ' would be applied twice. Rows with QNTY of zero or less keep their MEA, which
                ' avoids a division by zero.
                If Rs1.Fields("QNTY").Value > 0 Then Rs1.Fields("MEA").Value = CDbl(Format((Rs1.Fields("PACK").Value * ExpTableStru.CftToCbmRate / Rs1.Fields("QNTY").Value), "#0.####"))
                Rs1.Fields("PACK").Value = CDbl(Format(Rs1.Fields("PACK").Value * ExpTableStru.CftToCbmRate, "#0.####"))
            End If

            Rs1.Update()
            Rs1.MoveNext()
        Loop
        '再加幣別匯率, CBM/I 二個欄位
        Rs12.Requery()
        Rs12.Index = "CODE"
        ' EOF after the seek means no row exists yet for this factory code.
        Rs12.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
        If Rs12.EOF Then
            Rs12.AddNew()
            ' Type 202 is ADO's adVarWChar. Text fields get "" and all other fields get 0, so the
            ' new row starts with no nulls.
            For x As Integer = 0 To Rs12.Fields.Count - 1
                If Rs12.Fields(x).Type = 202 Then
                    Rs12.Fields(x).Value = ""
                Else
                    Rs12.Fields(x).Value = 0
                End If
            Next
            Rs12.Fields("CODE").Value = ExpTableStru.MFA
            Rs12.Fields("CSTDLR").Value = Trim(Me.Text60.Text)
            Rs12.Fields("CFTCBM").Value = Trim(Me.Text61.Text)
            Rs12.Fields("SNME").Value = Trim(Me.Text62.Text)
            Rs12.Update()
        Else
            ' On an existing row, each null field is replaced with "" or 0 and saved one field at
            ' a time.
            For x As Integer = 0 To Rs12.Fields.Count - 1
                If IsDBNull(Rs12.Fields(x).Value) Then
                    If Rs12.Fields(x).Type = 202 Then
                        Rs12.Fields(x).Value = ""
                    Else
                        Rs12.Fields(x).Value = 0
                    End If
                    Rs12.Update()
                End If
            Next
            ' An existing short name is kept. Currency and unit are always overwritten from the
            ' text boxes.
            If Trim(Rs12.Fields("SNME").Value) = "" Then Rs12.Fields("SNME").Value = Trim(Me.Text62.Text)
            Rs12.Fields("CSTDLR").Value = Trim(Me.Text60.Text)
            Rs12.Fields("CFTCBM").Value = Trim(Me.Text61.Text)
            Rs12.Update()
        End If

        Me.Text = ""
        FormReNew()
    End Sub
    Public Sub CloseRsConn()
        ' In LOCAL and AZURE mode only the recordsets are closed. In every other mode each paired
        ' connection is closed right after its recordset.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOpAuto = "Y" Then
                RsAuto.Close()
                ConnAuto.Close()
                RsOpAuto = ""
            End If
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If

            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If

            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If

            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If

            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If

            '------ 9~10種共通資料庫 ------
            If RsOp10 = "Y" Then
                RsAuto.Close()
                Conn10.Close()
                RsOp10 = ""
            End If

            If RsOp12 = "Y" Then
                Rs12.Close()
                Conn12.Close()
                RsOp12 = ""
            End If
        Else
            If RsOpAuto = "Y" Then
                RsAuto.Close()                                          '------ 9~10種共通資料庫 ------
                RsOpAuto = ""
            End If
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If

            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If

            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If

            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If

            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If

            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If

            '------ 9~10種共通資料庫 ------
            If RsOp10 = "Y" Then
                RsAuto.Close()
                RsOp10 = ""
            End If

            If RsOp12 = "Y" Then
                Rs12.Close()
                RsOp12 = ""
            End If
        End If
    End Sub
    Private Sub CmdDo_Click1(sender As Object, e As EventArgs) Handles CmdDo.Click
        ' Both buttons act only when Para is "FCTY".
        If Para = "FCTY" Then
            If Trim(TextMfaCode.Text) <> "" Then
                ExpTableStru.WCStr = Trim(TextMfaCode.Text)
                ' WildChrChk sets WCChk to "R" when it replaced symbols and leaves the cleaned
                ' code in NewStr.
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    TextMfaCode.Text = ExpTableStru.NewStr
                End If

                ' A tutor status of Y or X forces the factory to "MEGA", whatever code was typed.
                If (ExpBrarorexA.TutorStatus = "Y") Or (ExpBrarorexA.TutorStatus = "X") Then
                    ExpTableStru.MFA = "MEGA"
                Else
                    ExpTableStru.MFA = Trim(TextMfaCode.Text)
                End If
                CallRs1File()

                ChkFaCstUseDlr()
            Else
                ' With an empty code the form closes and EXPALL is shown again.
                MsgBox("你沒有輸入工廠代碼 !!!")
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
        If Para = "FCTY" Then
            ' The recordsets are closed before the form goes away.
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
