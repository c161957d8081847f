' Adds a parameterless method with an empty body to the partial ExpExcelToAdo form class.
Imports ADODB
Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.SqlClient
Imports PELNEREX.ConstantDeclare
Imports PELNEREX.ProcLib
Imports System.Deployment.Application

Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns immediately and changes no state.
    ''' </summary>
    Sub ChkNbrField()
    End Sub

End Class
