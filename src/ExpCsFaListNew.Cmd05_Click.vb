' Closes this form when Cmd05 is clicked and shows EXPALL, with the cleanup chosen by the mode
' string in Para. Every mode closes its recordset, and also its connection unless GoVer is LOCAL
' or AZURE. CSLIST and FALIST also clear ExpBrarorexA's FaA000 and CsA000, and ALL sets TtlRecQty
' from RsAuto.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

#Region "命令按鈕(Cmd05)"

    Private Sub Cmd05_Click(sender As Object, e As EventArgs) Handles Cmd05.Click
        If Para = "CSLIST" Then
            Rs1.Close()
            RsOp1 = "N"
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            ExpBrarorexA.FaA000 = ""
			ExpBrarorexA.CsA000 = ""
            Call Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' ChKA000Title runs only after Close, only outside LOCAL and AZURE, and only when
                ' TutorStatus is Y or X.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then Call ChKA000Title()
            End If
            EXPALL.Show()
        End If

        If Para = "FALIST" Then
            Rs1.Close()
            RsOp1 = "N"
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()

            ExpBrarorexA.FaA000 = ""
			ExpBrarorexA.CsA000 = ""
            Call Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then Call ChKA000Title()
            End If
            EXPALL.Show()
        End If

        If Para = "ALL" Then
            ' Label 1 is reached both when MoveFirst fails and when it succeeds. Only error 3021
            ' yields 0, and every other outcome, including no error, yields 1.
            On Error GoTo 1
            RsAuto.MoveFirst()
1:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
            RsAuto.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
            RsOpAuto = "N"
            Call Close()
            EXPALL.Show()
        End If

        If Para = "FCTY" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            Call CloseRsConn()
            Call Close()
            EXPALL.Show()
        End If
        
        If Para = "SASO" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"
            Call CloseRsConn()
            Call Close()
            EXPALL.Show()
        End If

        ' Unlike FCTY and SASO, this mode leaves RsOp1 unchanged and skips CloseRsConn.
        If Para = "NTUCSRMK" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            Call Close()
            EXPALL.Show()
        End If
        
    End Sub

#End Region

End Class
