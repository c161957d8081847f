Imports adodb
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form


#Region "CONTROLS"

#End Region

End Class
