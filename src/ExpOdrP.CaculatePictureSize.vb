' Hides the PicItem control on this form whenever this method is called.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Public Sub CaculatePictureSize()

        PicItem.Visible = False


    End Sub
End Class
