' Validates cached values from the current DGd5 row: a positive per-box quantity, a box-number
' range whose total fits within Dgd5Clm13, and nonzero weight and volume. Failures set QtyChkOk or
' NwGwMeaOk to N, show a message and restore or zero the offending values.
Imports System.Data.OleDb
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Earlier values of cells 3 and 4, written back when an edit is rejected.
    ''' </summary>
    Dim ODgd5Clm3, ODgd5Clm4 As Object

    Dim Dgd5Clm2, Dgd5Clm3, Dgd5Clm4, Dgd5Clm5, Dgd5Clm6, Dgd5Clm7 As Object
    Dim Dgd5Clm13 As Object
    Sub AAAAA()
        '檢查 2 1 箱數量 不是負數
        If Dgd5Clm4 <= 0 Then
            QtyChkOk = "N"
            MsgBox("2. 1 箱數量 不能為負數, 也不能為 0 !!")
            DGd5.Item(4, DGd5.CurrentRow.Index).Value = ODgd5Clm4
            Dgd5Clm4 = ODgd5Clm4
            Exit Sub
        End If
        '檢查 3 箱號 2 大於 箱號 1, 而 箱數*每箱數量不能大過 未出貨量
        If Dgd5Clm2 > 0 Then
            If Dgd5Clm3 > Dgd5Clm2 Then
                ' Box numbers are inclusive: boxes 3 to 5 at 10 each give 3*10=30, rejected when
                ' Dgd5Clm13 is 25.
                If (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 > Dgd5Clm13 Then
                    QtyChkOk = "N"
                    MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & (Dgd5Clm3 - Dgd5Clm2 + 1) * Dgd5Clm4 & " !!")
                    DGd5.Item(3, DGd5.CurrentRow.Index).Value = ODgd5Clm3
                    Dgd5Clm3 = ODgd5Clm3
                End If
            Else '如果箱號 2 只等於 箱號 1, 看 每箱數量*1 不能大過 未出貨量
                If Dgd5Clm3 = 0 Then
                    If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                        QtyChkOk = "N"
                        MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!")
                        ' Only the variable is zeroed; the grid cell keeps its value.
                        Dgd5Clm2 = 0
                    End If
                Else
                    ' Also reached when box 2 equals box 1; the range becomes one box.
                    MsgBox("3. 箱號 2 不能小於箱號 1 !! 如果是只有 1 箱, 就讓箱號 2 保持 0 ")
                    Dgd5Clm3 = 0
                    If 1 * Dgd5Clm4 > Dgd5Clm13 Then
                        QtyChkOk = "N"
                        MsgBox("1. 未出貨只有 " & Dgd5Clm13 & "無法出這麼多 " & Dgd5Clm4 & " !!")
                        Dgd5Clm2 = 0
                    End If
                End If
            End If
        Else '如果箱號 1 為 0
            If Dgd5Clm3 > 0 Then
                Dgd5Clm3 = 0
            End If
        End If
        If Dgd5Clm5 = 0 And Dgd5Clm6 = 0 And Dgd5Clm7 = 0 Then
            NwGwMeaOk = "N"
        End If
        ' Tested on its own, so the message also shows when NwGwMeaOk was already N before this
        ' call.
        If NwGwMeaOk = "N" Then
            MsgBox("4. 淨重, 毛重, 材積 不完整 !!! 請填上 !!! ")
        End If
    End Sub

    Private Sub DGd5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGd5.MouseEnter
    End Sub

    Private Sub DGd5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGd5.MouseLeave
    End Sub
End Class
