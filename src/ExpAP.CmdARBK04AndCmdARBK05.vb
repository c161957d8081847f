' Two button handlers: one opens recordsets 36 and 37 when their flags are not "Y", passing the
' trimmed bank code, then refills and enables DgdARBK01; the other closes everything and returns
' to EXPALL.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Private Sub CmdARBK04_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBK04.MouseClick

        If RsOp36 = "Y" Then
        Else
            ' A blank bank code only shows a message, but the grid is still refilled and enabled
            ' below.
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
            Else
                MAdoOdrAcntAPJANCACCT4 = Trim(TextARBK01.Text)
                OpenRs36()
            End If
        End If

        If RsOp37 = "Y" Then
        Else
            OpenRs37()
        End If

        DgdARBK01In()
        DgdARBK01.Enabled = True
    End Sub

    Private Sub CmdARBK05_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBK05.MouseClick
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
