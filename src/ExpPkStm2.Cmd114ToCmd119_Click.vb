' Click handlers for buttons Cmd114 to Cmd119 on the ExpPkStm2 form act only when the shared mode
' value PIQT is DOCA, INVEDIT or CMBINV. Cmd114 stores a grid query key in Dgd3SQL and then calls
' Dgd3Refresh. Cmd119 hides a row of buttons and then calls FormReNew.
Imports ADODB
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports System.Data.OleDb

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form


    Private Sub Cmd114_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd114.Click
        ' Any other PIQT value, including an empty string, makes the click do nothing.
        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
                ' Dgd3SQL is set first, so it already holds this key when Dgd3Refresh runs; CMBINV
                ' mode gets CMB-CMD10 instead.
                Dgd3SQL = "NOCMBCMD1-14"
                Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMB-CMD10"
                Dgd3Refresh()
            End If
        End If
    End Sub
    Private Sub Cmd115_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd115.Click
        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub
    Private Sub Cmd116_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd116.Click
        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub
    Private Sub Cmd117_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd117.Click
        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub
    Private Sub Cmd118_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd118.Click
        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub
    Private Sub Cmd119_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd119.Click

        If (PIQT = "DOCA") Or (PIQT = "INVEDIT") Or (PIQT = "CMBINV") Then
            If PIQT <> "CMBINV" Then
                ' The counter runs 0 to 5, so it hides the six controls Cmd20 through Cmd25 before
                ' the loop stops at 6. Me.Controls looks up direct children by name only, so a
                ' missing or nested button returns Nothing and setting Visible throws.
                Dim str11 As Integer = 0
                Do
                    Me.Controls("Cmd2" & str11).Visible = False
                    str11 = str11 + 1
                Loop Until str11 > 5
                FormReNew()
            End If
            ' This branch does the same as the branch above, so both modes hide the same buttons.
            If PIQT = "CMBINV" Then
                Dim str12 As Integer = 0
                Do
                    Me.Controls("Cmd2" & str12).Visible = False
                    str12 = str12 + 1
                Loop Until str12 > 5
                FormReNew()
            End If
        End If
    End Sub
End Class
