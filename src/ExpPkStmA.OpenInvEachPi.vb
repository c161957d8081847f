' Opens the department's PI database: DEPTCODE picks a base directory, OCMPI.MDB is looked for
' under its OPERATE\PI-FILE folder, and if it is found TABLE1 is opened through Conn11/Rs11 and
' RsOp11 is set to "Y"; otherwise OCMPI is cleared.
Imports ADODB
Imports System
Imports System.IO
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form


    '開檔
    Public Sub OpenInvEachPi()
        ' Codes "1" to "10" each have their own directory; any other code, blank included, falls
        ' back to DistDir.
        If Trim(DEPTCODE) = "2" Then
            DEPTDIR = DistDir2
        ElseIf Trim(DEPTCODE) = "3" Then
            DEPTDIR = DistDir3
        ElseIf Trim(DEPTCODE) = "4" Then
            DEPTDIR = DistDir4
        ElseIf Trim(DEPTCODE) = "5" Then
            DEPTDIR = DistDir5
        ElseIf Trim(DEPTCODE) = "6" Then
            DEPTDIR = DistDir6
        ElseIf Trim(DEPTCODE) = "7" Then
            DEPTDIR = DistDir7
        ElseIf Trim(DEPTCODE) = "8" Then
            DEPTDIR = DistDir8
        ElseIf Trim(DEPTCODE) = "9" Then
            DEPTDIR = DistDir9
        ElseIf Trim(DEPTCODE) = "10" Then
            DEPTDIR = DistDir10
        ElseIf Trim(DEPTCODE) = "1" Then
            DEPTDIR = DistDir1
        Else
            DEPTDIR = DistDir
        End If
        NewPiDir = DEPTDIR + "OPERATE\PI-FILE\"
        ' Dir returns an empty string when no such file exists.
        If Trim(Dir(NewPiDir + OCMPI + ".MDB", FileAttribute.Normal)) <> "" Then
            ' The trailing semicolon separates the path from the password clause that Open
            ' appends.
            Mdb11 = NewPiDir + OCMPI + ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The ITMREC index can be set here because the cursor is server-side and the table is
            ' opened directly.
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
        Else
            OCMPI = ""
        End If
    End Sub

End Class
