' Hides PicItem, scales DD and EE by 567/300000/1.02, then derives FF from BB and LINH, clamped at
' zero.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Sub CaculatePictureSize()
        PicItem.Visible = False
        BB = DD / 1000 * 567 / 300 / 1.02
        CC = EE / 1000 * 567 / 300 / 1.02
        GG = 17.955
        FF = ((BB * 1.09) - 5) * LINH
        ' Negative results become zero; e.g. BB of 4 gives 4.36 minus 5, negative for positive
        ' LINH.
        If FF > 0 Then
            FF = FF
        Else
            FF = 0
        End If
    End Sub
End Class
