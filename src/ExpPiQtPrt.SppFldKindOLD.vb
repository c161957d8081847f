' Part of the ExpPiQtPrt form class, holding a method that tests the form's MTIT value against "1"
' and "2".
Option Strict Off
Option Explicit On
Imports System.IO         'ファイル出力に必要
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Public Sub SppFldKindOLD()

        If Me.MTIT = "1" Then
        End If
        If Me.MTIT = "2" Then
        End If


    End Sub

End Class
