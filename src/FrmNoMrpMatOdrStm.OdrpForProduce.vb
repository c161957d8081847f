' Partial form code whose one method only assigns the text ODPRNT to ExpTableStru.PRTFORM.
Imports System.Data.OleDb
Imports PELNEREX.ClsMain.Temp
Imports PELNEREX.SharedClass
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub OdrpForProduce()
       ExpTableStru.PRTFORM = "ODPRNT"

    End Sub

    
End Class
