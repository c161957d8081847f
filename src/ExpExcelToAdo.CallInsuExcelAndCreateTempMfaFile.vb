' CallInsuExcel replaces the working workbook with a fresh copy of a blank template, opens it
' through Excel interop, writes a marker block, saves, quits Excel and shows the EXPALL form.
' CreateTempMfaFile deletes the per-company MDB named from Text80, calls AdoFctyFileExcel, opens
' TABLE1 over ADO by its NBR index, sets RsOp1 and then calls FaXlsToAllFaMdb.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form
    Dim RowTrn As Double
    Dim Range1, Range2 As Object

    Public Sub CallInsuExcel()
        CHOFILE = "C:\RTWINDOWS\BLANKINSU.XLSX"
        If Trim(VB.Dir("C:\EXCELINSU", FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCELINSU")
        End If
        ' Either branch leaves a fresh copy of the blank template, so earlier edits never carry
        ' over.
        If Trim(VB.Dir("C:\EXCELINSU\INSUFORM.XLSX", FileAttribute.Normal)) = "" Then
            FileCopy("C:\RTWINDOWS\BLANKINSU.XLSX", "C:\EXCELINSU\INSUFORM.XLSX")
        Else
            Kill("C:\EXCELINSU\INSUFORM.XLSX")
            FileCopy("C:\RTWINDOWS\BLANKINSU.XLSX", "C:\EXCELINSU\INSUFORM.XLSX")
        End If
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Open("C:\EXCELINSU\INSUFORM.XLSX")
        oSheet = oBook.Worksheets(1)
        WkSheet = oSheet.Name
        ExcelVer = oXL.Version
        RowTrn = 10
        ' With RowTrn 10, Range1 is "E10" and Range2 is "L11", so the block E10:L11 (16 cells) is
        ' filled.
        Range1 = "E" + CStr(RowTrn)
        Range2 = "L" + CStr(RowTrn + 1)
        oXL.Range(Range1, Range2).Value = "XXXXXXXX"
        oSheet.SaveAs("C:\EXCELINSU\INSUFORM.XLSX")
        oBook.Close()
        oXL.Quit()
        Me.Close()
        EXPALL.Show()
    End Sub

    Public Sub CreateTempMfaFile()
        'This will create import template file in MDB format for each company
        MFA = Trim(Text80.Text) : TempMfa = Trim(Text80.Text)
        DbsNameA = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB"
        ' Any existing database with this name is deleted before the call below.
        If Trim(VB.Dir(DbsNameA, FileAttribute.Normal)) <> "" Then Kill(DbsNameA)
        'Create DataBase for each file
        AdoFctyFileExcel()
        Mdb1 = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' Mdb1 already ends in a semicolon, which separates Data Source from the password setting.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                             Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The Index property works only with a server-side cursor and adCmdTableDirect, which is
        ' why both are set.
        Rs1.Index = "NBR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        FaXlsToAllFaMdb()
    End Sub
End Class
