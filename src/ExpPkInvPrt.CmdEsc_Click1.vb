' Each CmdEsc click flips a flag between "Y" and empty and rewrites the button caption to match
' the new state.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

#Region "Common_Test"
    ''' <summary>
    ''' It starts as Nothing, which VB compares as an empty string, so the first click sets "Y".
    ''' </summary>
    Private TaxIndex As String
    Private Sub CmdEsc_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEsc.Click
        If TaxIndex <> "Y" Then
            TaxIndex = "Y"
            CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
        Else
            TaxIndex = ""
            CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
        End If
    End Sub
#End Region
End Class
