' Two button handlers that each stop when MAUT is "1", may run a file routine depending on GoVer
' and Cmd0Trn, then set StatuChkMark and TxtROrTextC before calling a find routine.
Imports System.Data.OleDb
Imports ADODB
Imports System.Math
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub CmdOdQtSt0_MouseEnter(sender As Object, e As EventArgs) Handles CmdOdQtSt0.MouseEnter

    End Sub

    Private Sub CmdOdQtSt0_Click1(sender As Object, e As EventArgs) Handles CmdOdQtSt0.Click

        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
            Exit Sub
        End If
        ' The file call runs only under LOCAL with Cmd0Trn "1".
        If GoVer = "LOCAL" Then
            If ExpTableStru.Cmd0Trn = "1" Then
                CallQtstatuFile()
            End If
        End If
        StatuChkMark = "STATU"
        TxtROrTextC = "QTSTATU"
        LqtStatItemFind()
    End Sub

    Private Sub CmdOdQtSt1_Click(sender As Object, e As EventArgs) Handles CmdOdQtSt1.Click

        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
            Exit Sub
        End If
        ' The file call runs only when GoVer is neither LOCAL nor AZURE.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If ExpTableStru.Cmd0Trn = "1" Then
                CallOdstatuFile()
            End If
        End If
        StatuChkMark = "STATU"

        ' Both fields are set before the find call runs.
        TxtROrTextC = "ODSTATU"
        LOdStatItemFind()
    End Sub

End Class
