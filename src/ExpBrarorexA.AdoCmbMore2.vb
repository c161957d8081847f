' Makes sure the password-protected Jet database PIMORE2.MDB in PkDir exists and holds a PIRECORD
' table with the layout defined below. The file is created empty if it is missing. Then an ADOX
' catalog is opened over an ADODB connection, the full table definition with its PINUMBER/BATCH
' index is built, and the code tries to append it. If the append fails with the code checked
' below, the table is kept as it is and only the NOTY5 column is added when it is absent.
' Otherwise FirstOPenFile runs after the connection is closed. The module-level DbsName, TblName,
' strConn, Cat, CatConn, tbl, indx0 and FF1 are set here and released or reset before returning.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX
Imports System
Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Module ExpBrarorexA



    Public Sub AdoCmbMore2()
        Dim ic As Integer

        ' PkDir is joined to the file name with no separator, so it must already end with one for
        ' the file to sit inside that folder.
        DbsName = PkDir & "PIMORE2.MDB"
        TblName = "PIRECORD"

        ' Dir returns an empty string when no file matches, so this branch only runs when the
        ' database file is missing.
        If Trim(Dir(DbsName)) = "" Then
            ' The password in PSWD is set at creation, so the connection opened below must use the
            ' same PSWD or it will fail.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closing the creating connection releases the new file before it is opened again on
            ' its own connection.
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If


        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works through this explicit connection so it can be closed and released on
        ' both exit paths at the end.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on errors are suppressed rather than raised, so the Err.Number test after
        ' appending the table is the only signal of whether the table was created.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' In an adVarWChar column the third argument is the maximum length in characters.
            ' PINUMBER and BATCH are also the two key columns of the index built below.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)        'ODRNBR
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)    'ACODR
            .Columns.Append("SHPRT", ADOX.DataTypeEnum.adVarWChar, 30)    'SHPRT
            .Columns.Append("TRSPT", ADOX.DataTypeEnum.adVarWChar, 30)    'TRSPT
            .Columns.Append("DESTN", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DSTNBL", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESC", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESD", ADOX.DataTypeEnum.adVarWChar, 80)
            ' BLN11 through BLN30 are twenty text lines of the same 80-character width. A new line
            ' in this run needs the same width to stay uniform.
            .Columns.Append("BLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN15", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN16", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN17", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN18", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN19", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN20", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN21", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN22", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN23", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN24", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN25", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN26", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN27", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN28", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN29", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN30", ADOX.DataTypeEnum.adVarWChar, 80)

            ' The numbered groups that follow (CNSG1-4, NOTY1-5 and later INSG, ITRM, SHMK, FCTY,
            ' MEDS, MEIMP) are sets of fixed text lines, each set with one shared width.
            .Columns.Append("SONO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CNSG1", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG2", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG3", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG4", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY1", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY2", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY3", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY4", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY5", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("FRTMRK", ADOX.DataTypeEnum.adVarWChar, 20)           'Freight Remark

            ' INVAMT, INSPLU and INSUAMT are stored as doubles, so any formatting of amounts has
            ' to happen where they are written or read.
            .Columns.Append("INVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INSPLU", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("INSUAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("BLNBR", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("INNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            'Packages and Goods Description
            .Columns.Append("PKGS1", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKCTN", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PKINV", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("TGW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("WTINV", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("TMEA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MEINV", ADOX.DataTypeEnum.adVarWChar, 3)

            .Columns.Append("LCNO", ADOX.DataTypeEnum.adVarWChar, 25)           'LC No
            .Columns.Append("PREPAY", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("ILNO", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            '2 Quantity Description
            .Columns.Append("QTYDS1", ADOX.DataTypeEnum.adVarWChar, 97)
            .Columns.Append("QTYDS2", ADOX.DataTypeEnum.adVarWChar, 97)

            'Insurance
            .Columns.Append("INSG1", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG2", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG3", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG4", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("ITRM0", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM3", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM4", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM5", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM6", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM7", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM8", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM9", ADOX.DataTypeEnum.adVarWChar, 40)

            ' The B4 and AF columns form two parallel from/to/by groups with matching widths (32,
            ' 8, 24, 16, 15). A change to one group would normally be mirrored in the other.
            .Columns.Append("B4FROM1", ADOX.DataTypeEnum.adVarWChar, 32)
            .Columns.Append("B4FROM2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("B4TO1", ADOX.DataTypeEnum.adVarWChar, 24)
            .Columns.Append("B4TO2", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("B4BY", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("AFFROM1", ADOX.DataTypeEnum.adVarWChar, 32)
            .Columns.Append("AFFROM2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("AFTO1", ADOX.DataTypeEnum.adVarWChar, 24)
            .Columns.Append("AFTO2", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("AFBY", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 30)
            ' SHMK10 is 20 characters wide, while SHMK1-SHMK9 are 30.
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)

            ' UQ01-UQ16 and UT01-UT16 are sixteen quantity/unit pairs: the quantity is a double
            ' and its unit is text of at most 5 characters. Adding a seventeenth pair means
            ' appending both columns.
            .Columns.Append("UQ01", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT01", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ02", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT02", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ03", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT03", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ04", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT04", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ05", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT05", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ06", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT06", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ07", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT07", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ08", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT08", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ09", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT09", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ10", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT10", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ11", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT11", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ12", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT12", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ13", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT13", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ14", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT14", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ15", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT15", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("UQ16", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UT16", ADOX.DataTypeEnum.adVarWChar, 5)        'Unit
            .Columns.Append("TARIFF", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ORITYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ORICNTY1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ORICNTY2", ADOX.DataTypeEnum.adVarWChar, 15)
            'Types of Payment
            .Columns.Append("TPAG", ADOX.DataTypeEnum.adVarWChar, 2)
            'Fix the Content Type of Payment
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MEDS1", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS2", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS3", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS4", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP1", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP2", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP3", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP4", ADOX.DataTypeEnum.adVarWChar, 50)
            ' MEMK holds a single character, so anything longer written to it will not fit.
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)

        End With

        ' This runs after every column has been appended and before the table is added to the
        ' catalog, so every column is created nullable and a row can leave any field empty.
        For ic = 0 To tbl.Columns.Count - 1
            tbl.Columns(ic).Attributes = ADOX.ColumnAttributesEnum.adColNullable
        Next

        ' The index covers PINUMBER then BATCH in that order, so a search on PINUMBER alone or on
        ' both columns can use it.
        indx0 = New ADOX.Index
        With indx0
            .Name = "PINUMBER"

            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 0)

        End With
        ' Reflection.Missing.Value fills the optional columns argument, because the index object
        ' already lists its own columns.
        tbl.Indexes.Append(indx0, Reflection.Missing.Value)

        ' This one call creates the table, its columns and the index together in the database
        ' file.
        Cat.Tables.Append(tbl)
        ' This branch runs only when the append failed with this exact code. It then treats the
        ' table as already present, and it neither rebuilds the table nor checks columns other
        ' than NOTY5.
        If Err.Number = -2147217857 Then
            tbl = Nothing      'instance data is duplicate
            FF1 = ""
            ' The literal "PIRECORD" here equals TblName set at the top, so the two have to be
            ' changed together. The loop sets FF1 to "HAVE" only if a column named exactly NOTY5
            ' is found. For example, a table whose NOTY columns stop at NOTY4 leaves FF1 empty.
            For ix As Integer = 0 To Cat.Tables.Item("PIRECORD").Columns.Count - 1
                If Cat.Tables.Item("PIRECORD").Columns.Item(ix).Name = "NOTY5" Then
                    FF1 = "HAVE"
                End If
            Next ix
            If FF1 <> "HAVE" Then
                ' NOTY5 is added with the same 60-character width it has in the full definition
                ' above, so old and new tables end up with the same column.
                Cat.Tables.Item("PIRECORD").Columns.Append("NOTY5", ADOX.DataTypeEnum.adVarWChar, 60)
                ' In COM, -1 is True, so this lets NOTY5 in an existing table store empty strings
                ' as well as nulls.
                Cat.Tables("PIRECORD").Columns("NOTY5").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' FF1 is module-level, so it is cleared here to keep the "HAVE" marker from leaking to
            ' other code that reads it.
            FF1 = ""
            ' The connection is closed before its reference and the catalog's are dropped, so the
            ' database file is not left open.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' FirstOPenFile is called only on this path, after the connection here is closed, and
            ' never when the table was found to exist already.
            Call FirstOPenFile()
        End If

    End Sub


End Module
