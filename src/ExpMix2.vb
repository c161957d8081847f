' Form whose two buttons call shared routines: Button1 passes the fixed code 3021 to GetErrData
' and Button2 runs RecordLockChk, while the Load handler's PIQT check does nothing.
Option Strict Off
Option Explicit On

Public Class ExpMix2

    Private Sub ExpMix2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If PIQT = "PI" Then
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ErrCode As Long
        ErrCode = 3021
        GetErrData(ErrCode)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RecordLockChk()

    End Sub
End Class
