Partial Class ExpFileRepair
    Inherits System.Windows.Forms.Form


    Private Sub CmdEnd_Click(sender As Object, e As EventArgs) Handles CmdEnd.Click
        ' Closes this form, then shows EXPALL.
        Me.Close()
        EXPALL.Show()
    End Sub
    Public Sub ControlHide()
        ' Buttons are found by name as "Cmd0" plus the index, so index 12 finds "Cmd012".
        For I As Int32 = 0 To 45
            ' Size is 9 times FontRate, so a rate of 1.5 gives 13.5 points.
            PanelCmd.Controls("Cmd0" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
            PanelCmd.Controls("Cmd0" & I).Visible = False
            PanelCmd.Controls("Cmd0" & I).TabIndex = 0
            ' Captions are cleared only when FormBgn is "Y".
            If ProSinMdl01.FormBgn = "Y" Then PanelCmd.Controls("Cmd0" & I).Text = ""
        Next
        CmdEnd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdEnd.Visible = False : CmdEnd.TabIndex = 0
    End Sub
End Class
