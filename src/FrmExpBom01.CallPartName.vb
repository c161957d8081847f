' Opens the PARTNAME table of the Jet database in the product folder, pads it with blank rows
' until it holds at least 100 records, and, when CaseType is "MEGA", seeds the first 21 rows with
' default brand and description text. The connection, recordset and open flag are kept in
' form-level fields (Conn6, Rs6, RsOp6), so they stay open for the rest of the form's code.
' MegaPartName is called before the database is touched. The default text is written only into
' fields that are blank after trimming, so values already entered are never overwritten.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaves Rs6 open, with a client-side cursor on the first record, for the form's other code to
    ''' read and update. This method does not close it.
    ''' </summary>
    Sub CallPartName()
        ' Runs before the connection is built, so anything it sets up is in place before PARTNAME
        ' is opened.
        MegaPartName()
        ' The trailing semicolon ends the Data Source part, so the password clause appended in the
        ' connection string starts a new key-value pair.
        Mdb6 = ProdDir & "PARTNAME.MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A client-side cursor is chosen before Open so that RecordCount returns a real count,
        ' which the padding loop below relies on.
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        SqlString6 = "PARTNAME"
        Rs6.Index = "ITMREC"
        ' adCmdTableDirect opens the whole PARTNAME table by name, not through a query, with a
        ' keyset cursor and optimistic locking so rows can be added and edited in place.
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks the recordset as open. The flag lives in a shared field, where code outside this
        ' method can check it.
        RsOp6 = "Y"
        ' Tops the table up to 100 rows. For example, a table with 97 rows gets 3 new ones, and a
        ' table that already has 100 or more gets none. This guarantees that the MEGA block's 21
        ' consecutive MoveNext calls stay on real records.
        Do While Rs6.RecordCount < 100
            Rs6.AddNew()
            ' Each new row gets a value in every column, so later Trim calls on these rows see
            ' text, not an unset value.
            For intCnt As Integer = 0 To Rs6.Fields.Count - 1
                ' 202 is ADO's adVarWChar, a variable-length Unicode text column. Text columns get
                ' an empty string, and every other column type gets 0.
                If Rs6.Fields(intCnt).Type = 202 Then
                    Rs6.Fields(intCnt).Value = ""
                Else
                    Rs6.Fields(intCnt).Value = 0
                End If
            Next
            ' ITMREC is numbered from the record count at this moment, so new rows carry
            ' sequential numbers that continue from the existing rows.
            Rs6.Fields("ITMREC").Value = Rs6.RecordCount + 1
            Rs6.Update()
        Loop

        ' For other CaseType values, the padded table is left as it is and the cursor stays where
        ' the padding loop left it.
        If CaseType = "MEGA" Then

            ' The defaults are applied by position in the recordset's order, not by ITMREC value.
            ' Row 1 gets the first set, row 2 the next, and so on through row 21.
            Rs6.MoveFirst()
            ' Each of BRAND, DES, PRODES and MATDES is filled only when it is blank after
            ' trimming, so a user's edits survive repeated calls.
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "TOYOTA"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "FULL SET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "大修包 全"
            End If


            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "GASKET"
            End If

            ' Unlike the text defaults, AOB is written unconditionally, so it is reset on every
            ' MEGA call. Rows 1, 2, 14 and 17 get "A", and the other rows up to 17 get "B".
            Rs6.Fields("AOB").Value = "A"
            ' Each row is saved with Update before MoveNext, so its changes are committed row by
            ' row and not left pending when the cursor moves.
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "NISSAN"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "HEAD SET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "中修包 V/S"
            End If


            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "VALVE COVER"
            End If

            Rs6.Fields("AOB").Value = "A"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "MAZDA"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "HEAD GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "GASKET"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "OIL PAN"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            ' Rows 4 through 13 follow the same pattern as rows 1–3: four text fields filled only
            ' if blank, then AOB forced to "B".
            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "MITSUBISHI"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "VALVE COVER GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "VALVE COVER"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "MANIFOLD"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "ISUZU"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "OIL PAN GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "OIL PAN"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "IN"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()


            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "HONDA"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "EX. MANIFOLD GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "MANIFOLD"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "VALVE SEAL"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "DAIHATSU"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "INLET MANIFOLD GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "IN"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "OIL SEAL 大"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()


            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "SUZUKI"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "VALVE SEAL"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "VALVE SEAL"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "OIL SEAL 小"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()


            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "SUBARU"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "REAR SEAL"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "OIL SEAL 大"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "時規墊片"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()


            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "FORD"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "FRONT SEAL"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "OIL SEAL 小"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "PIPE"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "PEUGEOT"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "TIMING GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "時規墊片"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "邊蓋"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "VOLKSWAGEN"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "EX. PIPE GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "PIPE"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "半圓橡膠"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()


            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "HINO"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "SIDE COVER GASKET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "邊蓋"
            End If

            If Trim(Rs6.Fields("MATDES").Value) = "" Then
                Rs6.Fields("MATDES").Value = "螺墊"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            ' From row 14 onward, MATDES is no longer given a default, so it stays as the padding
            ' loop or the user left it.
            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "DAEWOO"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "BOTTOM SET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "下修包"
            End If

            ' This block has no blank line before the MoveNext that follows, but the sequence is
            ' unchanged: Update saves row 14 before moving to row 15.
            Rs6.Fields("AOB").Value = "A"
            Rs6.Update()
            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "HYUNDAI"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "HALF MOON RUBBER"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "半圓橡膠"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "KIA"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "HEAD COVER BOLT"
            End If


            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "螺墊"
            End If

            Rs6.Fields("AOB").Value = "B"
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "RENAULT"
            End If

            If Trim(Rs6.Fields("DES").Value) = "" Then
                Rs6.Fields("DES").Value = "VALVE COVER SET"
            End If

            If Trim(Rs6.Fields("PRODES").Value) = "" Then
                Rs6.Fields("PRODES").Value = "V/C 修理包"
            End If

            ' Row 17 is the last row whose AOB is set. Rows 18 to 21 below get only a BRAND
            ' default, and their AOB is not touched.
            Rs6.Fields("AOB").Value = "A"
            Rs6.Update()

            ' Update is still called even when BRAND was already filled and nothing changed, so
            ' every visited row goes through the same save step.
            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "KOMATSU"
            End If
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "CUMMINS"
            End If
            Rs6.Update()

            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "CHRYSLER"
            End If
            Rs6.Update()

            ' Row 21 is the last seeded row. Rows 22 to 100 keep the empty strings and zeros from
            ' the padding loop.
            Rs6.MoveNext()
            If Trim(Rs6.Fields("BRAND").Value) = "" Then
                Rs6.Fields("BRAND").Value = "G.M."
            End If
            Rs6.Update()

            ' Returns the cursor to the first record, so callers that read Rs6 after a MEGA call
            ' start from the top of the table, not from row 21.
            Rs6.MoveFirst()

        End If

    End Sub


End Class
