Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    Public Sub CaculatePictureSize()
        ' Nothing in this sub makes the preview visible again.
        PicItem.Visible = False
        'TINH BB CUA TEM
        BB = DD / 1000 * 567 / 300 / 1.02 'PICTUTE REFEREMCE WIDTH
        'TINH CC CUA TEM
        CC = EE / 1000 * 567 / 129.17118 'PICTUTE REFEREMCE HEIGHT
        'TINH FF CUA PICTUTE
        FF = (BB * 1.09 - 5) * (LINH)
        ' A negative result becomes zero, and so does NaN, since it also fails FF > 0.
        If FF > 0 Then FF = FF Else FF = 0

    End Sub
End Class
