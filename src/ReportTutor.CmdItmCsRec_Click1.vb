' Toggles the ItmOrCsRec search-mode flag between "CSREC" and "ITM" and relabels CmdItmCsRec and
' Cmd12 to match the new mode.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Private Sub CmdItmCsRec_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ItmOrCsRec = "CSREC" Then
            ItmOrCsRec = "ITM"
            CmdItmCsRec.Text = "改以客戶原始序號找"
            Cmd12.Text = "輸某一序號搜尋 F2 "
        Else
            ItmOrCsRec = "CSREC"
            CmdItmCsRec.Text = "改以P/I序號找"
            Cmd12.Text = "輸客戶原始序號搜尋 F2 "
        End If
    End Sub

End Class
