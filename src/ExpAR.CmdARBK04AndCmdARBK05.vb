' Two button handlers: one opens record sets 16 (filtered by the trimmed bank code in TextARBK01)
' and 17 unless their flags are "Y", then fills and enables the grid; the other closes connections
' and returns to EXPALL.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Private Sub CmdARBK04_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK04.MouseClick
        If RsOp16 = "Y" Then
        Else
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
            Else
                MAdoOdrAcntARJANCACCT4 = Trim(TextARBK01.Text)
                OpenRS16()
            End If
        End If
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If
        ' The grid still fills when the bank code was blank and record set 16 was not opened.
        DgdARBK01In()
        DgdARBK01.Enabled = True
    End Sub

    Private Sub CmdARBK05_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK05.MouseClick
        ' Connections close before the form closes and EXPALL is shown.
        CloseRsConn()
        Me.Close()
        My.Forms.EXPALL.Show()
    End Sub
End Class
