' Resolves a department code to a destination folder, then looks for a database named after OCMPI
' in that folder's OPERATE\PI-FILE subfolder. When the file exists, it opens a password-protected
' Jet connection and a table recordset into shared fields and sets RsOp11 to "Y". When the file is
' missing, it clears OCMPI instead. DEPTCODE and OCMPI must be assigned before OpenInvEachPi is
' called.
Imports System.Data.OleDb
Imports System.Deployment
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

#Region "Input Invoice"
    ''' <summary>
    ''' DEPTDIR and NewPiDir are recomputed from DEPTCODE on each call.
    ''' </summary>
    Private DEPTCODE As String, DEPTDIR As String, NewPiDir As String

    '========= exp5 หลังบาน Picking List =========================================
    Private OCMPI As String
    Public Sub OpenInvEachPi()
        'หาปลายทาง
        If Trim(DEPTCODE) = "2" Then
            ' Codes are compared after Trim, so " 3 " picks DistDir3; any code other than "1" to
            ' "10", including an empty one, falls through to DistDir.
            DEPTDIR = DistDir2
        Else
            If Trim(DEPTCODE) = "3" Then
                DEPTDIR = DistDir3
            Else
                If Trim(DEPTCODE) = "4" Then
                    DEPTDIR = DistDir4
                Else
                    If Trim(DEPTCODE) = "5" Then
                        DEPTDIR = DistDir5
                    Else
                        If Trim(DEPTCODE) = "6" Then
                            DEPTDIR = DistDir6
                        Else
                            If Trim(DEPTCODE) = "7" Then
                                DEPTDIR = DistDir7
                            Else
                                If Trim(DEPTCODE) = "8" Then
                                    DEPTDIR = DistDir8
                                Else
                                    If Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = DistDir9
                                    Else
                                        If Trim(DEPTCODE) = "10" Then
                                            DEPTDIR = DistDir10
                                        Else
                                            If Trim(DEPTCODE) = "1" Then
                                                DEPTDIR = DistDir1
                                            Else
                                                DEPTDIR = DistDir
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The folder is joined without a separator, so each DistDir value needs a trailing
        ' backslash.
        NewPiDir = DEPTDIR + "OPERATE\PI-FILE\"
        '=========== PIHD11 ==================================
        If Trim(Dir(NewPiDir & OCMPI & ".MDB")) <> "" Then
            ' The trailing semicolon closes the Data Source clause so the password clause can
            ' follow directly in the connection string.
            Mdb11 = NewPiDir & OCMPI & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            ' Opens TABLE1 directly as a table, with a keyset cursor (1), optimistic locking (3)
            ' and the ITMREC index selected.
            Rs11.Open(SqlString11, Conn11, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
        Else
            ' When the file is absent, OCMPI is emptied and RsOp11 is left unchanged.
            OCMPI = ""
        End If
    End Sub
#End Region

End Class
