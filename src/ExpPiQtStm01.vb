' Handles the CmdHiLowRtn click by running ControlHide, Text6KeyDownPrcHiLowReturnClick, then
' LodQtTextAdd in that order.
Option Strict Off
Option Explicit On

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Private Sub CmdHiLowRtn_Click1(sender As Object, e As EventArgs) Handles CmdHiLowRtn.Click
        ControlHide()
        Text6KeyDownPrcHiLowReturnClick()
        LodQtTextAdd()
    End Sub

End Class
