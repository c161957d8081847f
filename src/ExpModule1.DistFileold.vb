' Makes sure the DISTLIST table in a Jet database holds a settings record with no null fields,
' then hands off to Dist2. It works through the module-level Conn and Rs objects. It opens the
' connection and a client-side keyset recordset on the table. If the table is empty it seeds a new
' record with defaults; otherwise it fills any nulls in the current record. It then closes both
' objects and sets them to Nothing before calling Dist2.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO
Partial Module ExpModule1
    Public Sub DistFileold()
        Conn = New ADODB.Connection
        Rs = New ADODB.Recordset
        Dim DBfrom As String
        Dim Tabfrom As String
        Dim TempWrk As Double
        DBfrom = "C:\TOPEXP\DISTSIN.MDB"
        Tabfrom = "DISTLIST"
        Conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & DBfrom & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        ' A client-side cursor gives an exact RecordCount, which the empty-table check below
        ' relies on.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs.Open(Tabfrom, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        ' An empty table gets one new record; otherwise only the record the recordset opened on,
        ' the first, is checked.
        If Rs.RecordCount = 0 Then
            Rs.AddNew()

            ' Every field is blanked first so that no field stays null: ADO type 202 (adVarWChar)
            ' gets an empty string, and every other type gets 0.
            For TempWrk = 0 To Rs.Fields.Count - 1

                If (Rs.Fields(TempWrk).Type = 202) Then
                    Rs.Fields(TempWrk).Value = ""
                Else
                    Rs.Fields(TempWrk).Value = 0
                End If

            Next TempWrk
            ' The named settings overwrite the blank defaults; any field not named here keeps its
            ' "" or 0.
            Rs.Fields("AUT").Value = "4"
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
            Rs.Fields("PISZ").Value = 170
            Rs.Fields("QTSZ").Value = 54
            Rs.Fields("CSSZ").Value = 95
            Rs.Fields("CNSZ").Value = 90
            Rs.Fields("FASZ").Value = 48
            Rs.Fields("PKSZ").Value = 95
            Rs.Fields("ACSZ").Value = 2286
            Rs.Fields("TL0").Value = "DEPARTMENT"
            Rs.Fields("MRP").Value = "Y"
            Rs.Fields("PRD").Value = "Y"
            Rs.Fields("MSTK").Value = "Y"
            Rs.Fields("PSTK").Value = "Y"

            ' Update commits the seeded record, so the next run finds a non-empty table and takes
            ' the null-filling branch instead.
            Rs.Update()
            Rs.Close()
            Conn.Close()
            Rs = Nothing
            Conn = Nothing
            Dist2()
        Else
            ' Applies the same type-202 rule, but only to fields that are currently null, and
            ' commits each change with its own Update.
            For TempWrk = 0 To Rs.Fields.Count - 1

                If IsDBNull(Rs.Fields(TempWrk).Value) Then

                    If (Rs.Fields(TempWrk).Type = 202) Then
                        Rs.Fields(TempWrk).Value = ""
                    Else
                        Rs.Fields(TempWrk).Value = 0
                    End If
                    Rs.Update()
                Else

                End If
            Next TempWrk
            Rs.Close()
            Conn.Close()
            Rs = Nothing
            Conn = Nothing
            Dist2()
        End If
    End Sub
End Module
