Option Strict Off
Option Explicit On

Imports System.Reflection
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Imports System.DirectoryServices
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Partial Module ProSinMdl01
    ''' <summary>
    ''' Only when DISTSIN.MDB is absent does DISTLIST get a default row; both branches call
    ''' AdoDistMdb first and Dist2 last.
    ''' </summary>
    Sub DistFile()
        ' Dir returns an empty string when the file does not exist.
        If Dir("C:\TOPEXP\DISTSIN.MDB") = "" Then
            Call AdoDistMdb()
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            ' The trailing semicolon ends Data Source so the password keyword appended next parses
            ' as its own setting.
            Mdb = "C:\TOPEXP\DISTSIN.MDB" & ";"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString = "DISTLIST"
            ' A keyset cursor reports a true RecordCount, which the empty-table check below relies
            ' on.
            Rs.Open(SqlString, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' Seeding happens only on an empty table; an existing row is never overwritten.
            If Rs.RecordCount = 0 Then
                Rs.AddNew()
                For I As Integer = 0 To Rs.Fields.Count - 1
                    ' Every field gets a value so none stays Null; 202 is adVarWChar, so text gets
                    ' "" and other types 0.
                    If Rs.Fields(I).Type = 202 Then
                        Rs.Fields(I).Value = ""
                    Else
                        Rs.Fields(I).Value = 0
                    End If
                Next
                ' Any MAUT other than "2", "3" or "4" is stored as level "1".
                If MAUT = "4" Then
                    Rs.Fields("AUT").Value = "4"
                ElseIf MAUT = "3" Then
                    Rs.Fields("AUT").Value = "3"
                ElseIf MAUT = "2" Then
                    Rs.Fields("AUT").Value = "2"
                Else
                    Rs.Fields("AUT").Value = "1"
                End If
                ' RTD and SBD match the C:\TOPEXP folder checked above.
                Rs.Fields("RTD").Value = "C:"
                Rs.Fields("SBD").Value = "TOPEXP"
                Rs.Fields("BRD1").Value = "ACCOUNT"
                Rs.Fields("BRD2").Value = "OPERATE"
                Rs.Fields("BRD3").Value = "SHIPPING"
                Rs.Fields("BRD4").Value = "STOCK"
                Rs.Fields("BRD5").Value = "CHECK"
                Rs.Fields("BRD6").Value = "ODR-FILE"
                Rs.Fields("BRD7").Value = "INDXFILE"
                Rs.Fields("BRD8").Value = "ALLDATA"
                Rs.Fields("BRD9").Value = "CSTMFILE"
                Rs.Fields("BRD10").Value = "FCTYFILE"
                Rs.Fields("BRD11").Value = "PI-FILE"
                Rs.Fields("BRD12").Value = "QT-FILE"
                Rs.Fields("BRD13").Value = "PKG-FILE"
                Rs.Fields("BRD14").Value = "LNDXFILE"
                Rs.Fields("BRD15").Value = "LODRFILE"
                Rs.Fields("BRD16").Value = "LQTFILE"
                Rs.Fields("BRD17").Value = "LCSTMFIL"
                Rs.Fields("BRD18").Value = "LMFAFILE"
                Rs.Fields("BRD19").Value = "PROD"
                Rs.Fields("BRD20").Value = "MODRFILE"
                Rs.Fields("BRD21").Value = "LPKGFILE"
                Rs.Fields("BRD22").Value = "LCNTYFIL"
                Rs.Fields("BRD23").Value = "CNTYFILE"
                Rs.Fields("BRD24").Value = "PODRFILE"
                Rs.Fields("BRD25").Value = "PNDXFILE"
                Rs.Fields("BRD26").Value = "MNDXFILE"
                Rs.Fields("BRD27").Value = "LCLODFIL"
                Rs.Fields("BRD28").Value = "LCLNDFIL"
                Rs.Fields("BRD29").Value = "LCLCSFIL"
                Rs.Fields("BRD30").Value = "LCLCNFIL"
                Rs.Fields("BRD31").Value = "CMBFILE"
                Rs.Fields("TL0").Value = "DEPARTMENT"
                Rs.Fields("MRP").Value = "Y"
                Rs.Fields("PRD").Value = "Y"
                Rs.Fields("MSTK").Value = "Y"
                Rs.Fields("PSTK").Value = "Y"
                Rs.Update()
            End If
            Rs.Close()
            Conn.Close()
            Rs = Nothing
            Conn = Nothing
            Call Dist2()
        Else
            Call AdoDistMdb()
            Call Dist2()
        End If
    End Sub
End Module
