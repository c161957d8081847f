' Sets PicItem's Visible flag to False when called, hiding it on this form; no sizes are computed.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub CaculatePictureSize()


        PicItem.Visible = False
    End Sub

End Class
