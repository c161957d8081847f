' Two buttons each open a status lookup, one for QTSTATU and one for ODSTATU. Each handler stops
' early when MAUT is "1", may call a file routine depending on GoVer and Cmd0Trn, then sets
' StatuChkMark and TxtROrTextC before calling its find routine.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Imports JR = JRO
Partial Public Class ExpPiQtStm
    Inherits Form

    Private Sub CmdOdQtSt0_MouseEnter(sender As Object, e As EventArgs) Handles CmdOdQtSt0.MouseEnter
    End Sub
    Private Sub CmdOdQtSt0_Click1(sender As Object, e As EventArgs) Handles CmdOdQtSt0.Click
        ' A MAUT of "1" shows a message that the feature needs the professional edition or higher,
        ' and the handler exits.
        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
            Exit Sub
        End If
        '---必須要
        If GoVer = "LOCAL" Then

            ' CallQtstatuFile runs only when GoVer is LOCAL and Cmd0Trn is "1".
            If Cmd0Trn = "1" Then Call CallQtstatuFile()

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
        '---必須要
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            ' Unlike the QTSTATU button, this runs for any GoVer except LOCAL and AZURE.
            If Cmd0Trn = "1" Then Call CallOdstatuFile()
        End If
        StatuChkMark = "STATU"
        TxtROrTextC = "ODSTATU"
        LOdStatItemFind()
    End Sub
End Class
