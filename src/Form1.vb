' The test project (tests/PELNEREX.Tests) drives the forms and module globals, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("PELNEREX.Tests")>

' Form1: the start form that Sub Main (ExpModule1.Main) runs. It offers the two main menus,
' EXPALL (export edition) and CMBALL (manufacturing edition), shows the one the user picks and
' hides itself; when that menu is closed (its CmdExit closes and disposes it), Form1 closes too,
' Application.Run returns and the program ends.
Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnExp As New System.Windows.Forms.Button
    Friend WithEvents BtnCmb As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "PELNEREX"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(500, 140)
        BtnExp.SetBounds(20, 20, 220, 100)
        BtnExp.Font = New System.Drawing.Font("細明體", 12, FontStyle.Bold)
        BtnExp.Text = "出口作業系統"
        BtnCmb.SetBounds(260, 20, 220, 100)
        BtnCmb.Font = New System.Drawing.Font("細明體", 12, FontStyle.Bold)
        BtnCmb.Text = "生產管理系統"
        Me.Controls.Add(BtnExp)
        Me.Controls.Add(BtnCmb)
    End Sub

    Private Sub BtnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp.Click
        GoMenu(EXPALL)
    End Sub

    Private Sub BtnCmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCmb.Click
        GoMenu(CMBALL)
    End Sub

    ''' <summary>
    ''' Shows the chosen main menu. Other forms only hide and re-show a main menu; it is disposed
    ''' only when the user exits it, and then the program ends.
    ''' </summary>
    Sub GoMenu(ByVal MainMenu As System.Windows.Forms.Form)
        AddHandler MainMenu.Disposed, Sub() Me.Close()
        Me.Hide()
        MainMenu.Show()
    End Sub
End Class
