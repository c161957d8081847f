' Loads a customer's receivable balance into the Dgd7 grid: the click handler stores the trimmed
' Text1(0) value, opens recordsets, runs ARBalance, requeries Rs15, and then either reports no
' balance or fills the grid. Either way it finishes with OpenRS14 and RS14delete. Separate helpers
' show or hide one control group together, and PanHide hides a fixed set of panels.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports JRO
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Private Sub CmdAR11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAR11.Click
        ARMOD.MADOPIMORETLE = Trim(Text1(0).Text)
        BeginShow = "Y"
        Call OpenRS15()

        ' OpenRS12 runs for any RsOp12 value other than "Y", including empty.
        If RsOp12 = "Y" Then
        Else
            Call OpenRS12()
        End If

        Call ARBalance()
        ' Requery after ARBalance so the EOF/BOF test sees current rows.
        Rs15.Requery()
        ' This parses as EOF And (BOF = True), which holds only when both are set, meaning Rs15 is
        ' empty.
        If Rs15.EOF And Rs15.BOF = True Then
            MsgBox("本客戶沒有任何應收帳款餘額")
            Dgd7.Enabled = True
            Dgd7.Rows.Clear()
            CmdAR11.Visible = False
        Else
            Dgd7.Enabled = True
            Label1(7).Visible = True
            Label1(8).Visible = True
            Call Dgd7In()

        End If
        ' Runs in both branches, after the grid is cleared or filled.
        Call OpenRS14()
        Call RS14delete()
    End Sub
    ''' <summary>
    ''' Shows the same six controls that CMDAR11VisibleFalse hides.
    ''' </summary>
    Public Sub CMDAR11VisibleTrue()
        Dgd7.Enabled = True
        Label1(7).Visible = True
        Label1(8).Visible = True
        Label1(3).Visible = True
        Text1(2).Visible = True
        CmdAR14.Visible = True
    End Sub
    Public Sub CMDAR11VisibleFalse()
        Dgd7.Enabled = False
        Label1(7).Visible = False
        Label1(8).Visible = False
        Label1(3).Visible = False
        Text1(2).Visible = False
        CmdAR14.Visible = False
    End Sub
    Private Sub Cmd1101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd1101.Click
    End Sub

    Private Sub TextBox801_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox801.TextChanged

    End Sub

    Private Sub Paneltext11_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Paneltext11.Paint

    End Sub
    ''' <summary>
    ''' Panels 8 and 12 are left unchanged.
    ''' </summary>
    Public Sub PanHide()
        Paneltext3.Visible = False
        Paneltext4.Visible = False
        Paneltext5.Visible = False
        Paneltext6.Visible = False
        Paneltext7.Visible = False
        Paneltext9.Visible = False
        Paneltext10.Visible = False
        Paneltext11.Visible = False
        Paneltext13.Visible = False
    End Sub

End Class
