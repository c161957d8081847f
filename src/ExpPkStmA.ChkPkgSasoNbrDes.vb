' Validates the batch that OpenRs1 loads; empty batches close this form, and other non-ADVFA
' batches continue into PkInvChkAll.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub ChkPkgSasoNbrDes()
        OpenRs1()
        ' One row with Q = 0 means an empty packing list.
        If Rs1.RecordCount = 1 AndAlso Rs1!Q = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        If PRTFORM <> "ADVFA" Then
            FALST = "Y"
            PkInvChkAll()
        Else
            If Rs1.RecordCount > 0 Then
            Else
                MsgBox("此批沒有出任何貨 !!!!")
                Me.Close()
                ' For PIQT "CMB", EXPALL is not reopened.
                If PIQT = "CMB" Then
                Else
                    Cmd0Trn = "2"
                    EXPALL.Show()
                End If
                Exit Sub
            End If
        End If
    End Sub

End Class
