' Sets one factory's currency and measurement unit on every row of Rs1 and on that factory's
' record in Rs12, and handles the form's run and end buttons. CmdDo works only when Para is
' "FCTY": it cleans the entered factory code, sets MFA, then calls CallRs1File and ChkFaCstUseDlr.
' AddDefaultMfaDlrMea ends by calling FormReNew. CloseRsConn closes each recordset whose RsOp flag
' is "Y", and also its connection unless GoVer is "LOCAL" or "AZURE". It then clears the flag, so
' a second call does nothing for that pair.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Sub AddDefaultMfaDlrMea()
        Me.Text = "轉換工廠 " & ExpTableStru.MFA & " 的幣別 及 材積 !!!! 請稍待 !!!"
        ' Requery reloads the rows before the index and MoveFirst are applied. The BOF-and-EOF
        ' test skips MoveFirst on an empty recordset, and the loop then ends at once.
        Rs1.Requery()
        Rs1.Index = "NBR"
        If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
        While Not Rs1.EOF
            ' Each row gets the factory currency for the cost and for the H, L and P currency
            ' fields, with each matching rate set to 1.
            Rs1.Fields("CSTDLR").Value = ExpTableStru.MfaDlr
            Rs1.Fields("CFTCBM").Value = Trim(Text61.Text)
            Rs1.Fields("HCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("HQRAT").Value = 1
            Rs1.Fields("LCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("LQRAT").Value = 1
            Rs1.Fields("PCRY").Value = ExpTableStru.MfaDlr
            Rs1.Fields("PQRAT").Value = 1
            ' PACK is converted only when Text61 is "2" and MfaMea is "1". For example, with a
            ' rate of 0.5, PACK 10 becomes 5, and with QNTY 4, MEA becomes 1.25. Format rounds
            ' each result to four decimals before CDbl turns it back into a number.
            If Trim(Text61.Text) = "2" And ExpTableStru.MfaMea = "1" Then
                Rs1.Fields("PACK").Value = CDbl(Format((Rs1.Fields("PACK").Value * ExpTableStru.CftToCbmRate), "#0.####"))
                ' The QNTY check keeps a zero or negative quantity out of the division, and MEA
                ' then keeps its old value.
                If Rs1.Fields("QNTY").Value > 0 Then
                    Rs1.Fields("MEA").Value = CDbl(Format(Rs1.Fields("PACK").Value / Rs1.Fields("QNTY").Value, "#0.####"))
                End If
            End If
            Rs1.Update()
            Rs1.MoveNext()
        End While
        Rs12.Requery()
        Rs12.Index = "CODE"
        ' After Seek, EOF means no record with code MFA exists, so a new one is added.
        Rs12.Seek(ExpTableStru.MFA)
        If Rs12.EOF = True Then
            Rs12.AddNew()
            ' Each field is first filled with an empty string for adVarWChar and with 0 otherwise,
            ' so no column of the new record is left null.
            For LL As Integer = 0 To Rs12.Fields.Count - 1
                If Rs12.Fields(LL).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs12.Fields(LL).Value = ""
                Else
                    Rs12.Fields(LL).Value = 0
                End If
            Next
            Rs12.Fields("CODE").Value = ExpTableStru.MFA
            Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
            Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
            Rs12.Fields("SNME").Value = Trim(Text62.Text)
            Rs12.Update()
        Else
            For LL As Integer = 0 To Rs12.Fields.Count - 1
                ' Only the null fields of the existing record are filled, and each one is written
                ' with its own Update call.
                If IsDBNull(Rs12.Fields(LL).Value) = True Then
                    If Rs12.Fields(LL).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs12.Fields(LL).Value = ""
                    Else
                        Rs12.Fields(LL).Value = 0
                    End If
                    Rs12.Update()
                End If
            Next
            ' The short name from Text62 is used only if the stored one is blank, while the
            ' currency and unit from Text60 and Text61 always overwrite.
            If Trim(Rs12.Fields("SNME").Value) = "" Then
                Rs12.Fields("SNME").Value = Trim(Text62.Text)
            End If
            Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
            Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
            Rs12.Update()
        End If
        ' Clearing the caption removes the wait message set at the start.
        Me.Text = ""
        Call FormReNew()
    End Sub
    Sub CloseRsConn()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOpAuto = "Y" Then RsAuto.Close() : ConnAuto.Close() : RsOpAuto = ""
            If RsOp1 = "Y" Then Rs1.Close() : Conn1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : Conn2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : Conn3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : Conn4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : Conn5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : Conn6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : Conn7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : Conn8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : Conn9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : Conn10.Close() : RsOp10 = ""
            If RsOp12 = "Y" Then Rs12.Close() : Conn12.Close() : RsOp12 = ""
        Else
            If RsOpAuto = "Y" Then RsAuto.Close() : RsOpAuto = ""
            If RsOp1 = "Y" Then Rs1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : RsOp10 = ""
            If RsOp12 = "Y" Then Rs12.Close() : RsOp12 = ""
        End If
    End Sub
    Private Sub CmdDo_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDo.Click
        If Para = "FCTY" Then
            If Trim(TextMfaCode.Text) <> "" Then
                WCStr = Trim(TextMfaCode.Text)
                Call WildChrChk()
                ' When WildChrChk sets WCChk to "R", the message is shown and the code box takes
                ' NewStr before MFA is read from it.
                If WCChk = "R" Then MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!") : TextMfaCode.Text = NewStr
                ' When TutorStatus is "Y" or "X", MFA is fixed to "MEGA" whatever code was typed.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    MFA = "MEGA"
                Else
                    MFA = Trim(TextMfaCode.Text)
                End If
                Call CallRs1File()
                Call ChkFaCstUseDlr()
            Else
                ' An empty code closes this form and shows EXPALL instead.
                MsgBox("你沒有輸入工廠代碼 !!!")
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
    Private Sub CmdEnd_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles CmdEnd.Click
        If Para = "FCTY" Then
            ' Recordsets are closed before the form closes and EXPALL is shown.
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
