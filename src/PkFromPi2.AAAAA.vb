' Checks the current DGd5 row's box range and per-box quantity against the unshipped amount in
' Dgd5Clm13. Rejected values are restored from the ODgd5 copies, and QtyChkOk or NwGwMeaOk is set
' to "N"; AAAAA never sets them back.
Imports System.Data.OleDb

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Sub AAAAA()

        ' A per-box quantity of zero or less restores column 4 and the field from ODgd5Clm4, and
        ' the box-range checks are skipped.
        If Dgd5Clm4 <= 0 Then
            QtyChkOk = "N"
            MsgBox("2. 1 箱數量 不能為負數, 也不能為 0 !!")
            DGd5.Item(4, DGd5.CurrentRow.Index).Value = ODgd5Clm4
            Dgd5Clm4 = ODgd5Clm4
        ElseIf Dgd5Clm2 > 0 Then
            If Dgd5Clm3 >= Dgd5Clm2 Then
                ' Boxes 3 to 5 at 10 each give (5-3+1)*10 = 30, rejected if over Dgd5Clm13.
                If (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 > Dgd5Clm13 Then
                    QtyChkOk = "N"
                    MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 & " !!")
                    DGd5.Item(3, DGd5.CurrentRow.Index).Value = ODgd5Clm3
                    Dgd5Clm3 = ODgd5Clm3
                End If
            ElseIf Dgd5Clm3 = 0 Then
                If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                    QtyChkOk = "N"
                    MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!")
                    Dgd5Clm2 = 0
                End If
            Else
                ' A second box number below the first is cleared and then checked as a single box.
                MsgBox("3. 箱號 2 不能小於箱號 1 !! 如果是只有 1 箱, 就讓箱號 2 保持 0 ")
                Dgd5Clm3 = 0
                If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                    QtyChkOk = "N"
                    MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!")
                    Dgd5Clm2 = 0
                End If
            End If
        Else
            If Dgd5Clm3 > 0 Then
                Dgd5Clm3 = 0
            End If
        End If

        ' Only all three at zero counts as incomplete.
        If Dgd5Clm5 = 0 And Dgd5Clm6 = 0 And Dgd5Clm7 = 0 Then
            NwGwMeaOk = "N"
        End If

        If NwGwMeaOk = "N" Then
            MsgBox("4. 淨重, 毛重, 材積 不完整 !!! 請填上 !!! ")
        End If

    End Sub

    Private Sub DGd5_MouseEnter(sender As Object, e As System.EventArgs) Handles DGd5.MouseEnter

    End Sub

    Private Sub DGd5_MouseLeave(sender As Object, e As System.EventArgs) Handles DGd5.MouseLeave

    End Sub

End Class
