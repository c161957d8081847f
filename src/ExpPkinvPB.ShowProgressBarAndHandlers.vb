' Lays out a progress panel, bar and label scaled by ScrRate and ScrRate2, returns to EXPALL after
' CloseRsConn, and handles grid clicks according to TxtR1Show.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Public Sub ShowProgressBar()
        PanelBar.Visible = True
        PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2.
        PanelBar.Top = 500 * ScrRate
        PanelBar.Left = 100 * ScrRate2
        PanelBar.Width = 5000 * ScrRate2
        PanelBar.Height = 2000 * ScrRate
        ProgressBar1.Visible = True
        ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top
        ProgressBar1.Height = 200 * ScrRate
        ProgressBar1.Value = 0
        LabelBar.Visible = True
        ' The label is placed relative to the panel, so it depends on the panel values set above.
        LabelBar.Top = PanelBar.Top + 500 * ScrRate
        LabelBar.Left = PanelBar.Left + 200 * ScrRate2
        LabelBar.ForeColor = Color.Blue
    End Sub
    Private Sub CmdReturn0_Click(sender As Object, e As EventArgs) Handles CmdReturn1.Click, CmdReturn0.Click
        Call CloseRsConn()
        DontDoNow = ""
        Me.Close()
        EXPALL.Show()
    End Sub
    Private Sub DGd1_MouseClick1(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' Only ODQTRCD and ODITEM act; any other TxtR1Show value makes a click do nothing.
        If TxtR1Show = "ODQTRCD" Then '起迄时间
            TxtNbr0.Text = CType(DGd1.Item(0, DGd1.CurrentRow.Index).Value, String)
            ' A blank first-column value leaves the grid untouched; otherwise the grid is emptied
            ' before PiQtRcdSeek runs.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Call PiQtRcdSeek()
            End If
            Exit Sub
        End If
        If TxtR1Show = "ODITEM" Then '备用
            TxtNbr0.Text = CType(DGd1.Item(0, DGd1.CurrentRow.Index).Value, String)
            ' ODITEM only clears the grid, with no follow-up search.
            If Trim(TxtNbr0.Text) <> "" Then DGd1.Rows.Clear()
            Exit Sub
        End If
    End Sub
End Class
