' Makes sure the PARTNAME table in PARTNAME.MDB under ProdDir holds at least 100 rows and, when
' CaseType is MEGA, fills blank columns of its first 21 rows with default brand and part text.
' CallPartName first calls MfaBom.MegaPartName. It then opens the database into the shared members
' Conn10 and Rs10 and sets RsOp10. Next it pads the table with blank rows numbered through ITMREC,
' and last it walks the rows in ITMREC order to write the defaults. The connection and recordset
' are left open, with the cursor on the first row.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports ADODB
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters: the padding loop has to run before the MEGA block. That block steps through
    ''' 21 rows with MoveNext and never checks EOF, and a table of at least 100 rows means every
    ''' step lands on a real row.
    ''' </summary>
    Public Sub CallPartName()
        Call MfaBom.MegaPartName()
        ' The trailing semicolon ends the Data Source entry of the connection string built below.
        ' ProdDir is joined with no separator added, so it must already end with one.
        Mdb10 = ProdDir & "PARTNAME.MDB;"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        ' Opens the file through the Jet 4.0 OLE DB provider, with the password from PSWD placed
        ' directly after the Data Source entry.
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' 2 is adUseServer; a server-side cursor is needed for the Index property and the
        ' table-direct open used next.
        Rs10.CursorLocation = 2
        SqlString10 = "PARTNAME"
        ' Set before Open so the recordset follows the ITMREC index order, which the MEGA block
        ' relies on to reach the rows in item-number sequence.
        Rs10.Index = "ITMREC"
        ' SqlString10 holds a table name, not a query: 1 is adOpenKeyset, 3 is adLockOptimistic
        ' and 512 is adCmdTableDirect, so the table itself is opened and rows can be added and
        ' edited in place.
        Rs10.Open(SqlString10, Conn10, 1, 3, 512)
        ' RsOp10 marks that Rs10 is now open; nothing in this method resets it.
        RsOp10 = "Y"
        ' Only adds rows and never removes any, so a table already at or above 100 rows is left as
        ' it is. For an empty table, rows are added until RecordCount reaches 100.
        Do While Rs10.RecordCount < 100
            Rs10.AddNew()
            ' Fields are walked by position, so every column, ITMREC included, gets a default
            ' before ITMREC is overwritten below.
            For I As Integer = 0 To Rs10.Fields.Count - 1
                ' 202 is adVarWChar, the text type; a field of any other type gets 0. New rows
                ' therefore start with blank text rather than Null, which the Trim checks below
                ' compare against.
                If Rs10.Fields(I).Type = 202 Then 'STRING
                    Rs10.Fields(I).Value = ""
                Else 'NUMBER
                    Rs10.Fields(I).Value = 0
                End If
            Next I
            ' The item number is derived from the current record count, so numbering continues
            ' from the number of rows, not from the highest ITMREC already stored.
            Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1
            ' Each padded row is written at once, so RecordCount grows and the loop condition is
            ' re-evaluated against the saved rows.
            Rs10.Update()
        Loop
        ' Each of BRAND, DES, PRODES and MATDES is written only when its trimmed value is blank,
        ' so text already entered survives a rerun. AOB, where set, is overwritten every time.
        If CaseType = "MEGA" Then
            Rs10.MoveFirst()
            ' Trim makes a field holding only spaces count as blank too.
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "TOYOTA"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "FULL SET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "大修包 全"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "GASKET"
            End If
            ' AOB is set without checking: A on rows 1, 2, 14 and 17 of this sequence, B on rows 3
            ' to 13, 15 and 16; rows 18 to 21 leave it untouched.
            Rs10.Fields("AOB").Value = "A"
            ' Each row is saved with Update before MoveNext. If a later step fails, the rows
            ' before it are already written.
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "NISSAN"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "HEAD SET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "中修包 V/S"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "VALVE COVER"
            End If
            Rs10.Fields("AOB").Value = "A"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "MAZDA"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "HEAD GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "GASKET"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "OIL PAN"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "MITSUBISHI"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "VALVE COVER GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "VALVE COVER"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "MANIFOLD"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "ISUZU"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "OIL PAN GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "OIL PAN"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "IN"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "HONDA"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "EX. MANIFOLD GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "MANIFOLD"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "VALVE SEAL"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "DAIHATSU"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "INLET MANIFOLD GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "IN"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "OIL SEAL 大"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "SUZUKI"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "VALVE SEAL"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "VALVE SEAL"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "OIL SEAL 小"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "SUBARU"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "REAR SEAL"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "OIL SEAL 大"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "時規墊片"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "FORD"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "FRONT SEAL"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "OIL SEAL 小"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "PIPE"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "PEUGEOT"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "TIMING GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "時規墊片"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "邊蓋"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "VOLKSWAGEN"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "EX. PIPE GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "PIPE"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "半圓橡膠"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "HINO"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "SIDE COVER GASKET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "邊蓋"
            End If
            If Trim(Rs10.Fields("MATDES").Value) = "" Then
                Rs10.Fields("MATDES").Value = "螺墊"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            ' The 14th to 17th rows fill BRAND, DES and PRODES but leave MATDES as it was.
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "DAEWOO"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "BOTTOM SET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "下修包"
            End If
            Rs10.Fields("AOB").Value = "A"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "HYUNDAI"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "HALF MOON RUBBER"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "半圓橡膠"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "KIA"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "HEAD COVER BOLT"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "螺墊"
            End If
            Rs10.Fields("AOB").Value = "B"
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "RENAULT"
            End If
            If Trim(Rs10.Fields("DES").Value) = "" Then
                Rs10.Fields("DES").Value = "VALVE COVER SET"
            End If
            If Trim(Rs10.Fields("PRODES").Value) = "" Then
                Rs10.Fields("PRODES").Value = "V/C 修理包"
            End If
            Rs10.Fields("AOB").Value = "A"
            Rs10.Update()
            Rs10.MoveNext()
            ' The last four rows, 18 to 21, get only a default BRAND. Their other columns keep
            ' whatever the padding loop or earlier edits left.
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "KOMATSU"
            End If
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "CUMMINS"
            End If
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "CHRYSLER"
            End If
            Rs10.Update()
            Rs10.MoveNext()
            If Trim(Rs10.Fields("BRAND").Value) = "" Then
                Rs10.Fields("BRAND").Value = "G.M."
            End If
            Rs10.Update()
            ' Returns the cursor to the first row and leaves Rs10 and Conn10 open; nothing in this
            ' method closes them.
            Rs10.MoveFirst()
        End If

    End Sub
End Class
