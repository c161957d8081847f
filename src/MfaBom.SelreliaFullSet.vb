' Creates a password-protected Jet database FULLSET.MDB in the product directory when it is
' missing, then defines in it one wide table FULLSET with its search indexes, using ADOX over an
' ADODB connection. SelreliaFullSet works entirely through shared fields on ProSinMdl01
' (connection string, catalog, connection, table) and ExpTableStru (file and table names, index
' objects), so it overwrites whatever those held. The steps must run in a fixed order: the file is
' created, a connection is opened and bound to the catalog, columns and indexes are attached to an
' unsaved table, and only the final Tables.Append writes the schema. Errors from the table step
' onward are suppressed, so running it against a file that already holds the table leaves that
' table as it was.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module MfaBom
    Public Sub SelreliaFullSet()
        ' ProdDir is joined directly to the file name, so it must already end with a path
        ' separator; a ProdDir of C:\Prod\ gives C:\Prod\FULLSET.MDB.
        ExpTableStru.DbsName = ProSinMdl01.ProdDir & "FULLSET.MDB"
        ExpTableStru.TblName = "FULLSET"
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only on first use; an existing file is reused as is, and its password must match PSWD
        ' for the open below to succeed.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password is part of the creation string, so the new file is protected from the
            ' start and every later open must supply the same PSWD.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ' Catalog.Create writes a new empty Jet database file; any error it raises is not
            ' suppressed, because On Error Resume Next is set only further down.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' Only the reference is dropped here; the catalog used for the table is built again
            ' below against its own connection.
            ProSinMdl01.Cat = Nothing
        End If
        ' This value, without the password option, is what stays in the shared strConn after the
        ' method returns; the connection opened next builds its own string that does include PSWD.
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        ProSinMdl01.Cat = New ADOX.Catalog
        ' A separate ADODB connection is opened and bound to the catalog so ADOX edits the schema
        ' of this file; a failure here, such as a wrong password, still raises because error
        ' trapping has not started yet.
        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn
        ' From here to the end every error is skipped and execution continues with the next
        ' statement, so a failed column, index or table append does not stop the method; the only
        ' error looked at is whatever Err holds at the end.
        On Error Resume Next
        ' The table is built in memory first and reaches the file only when it is appended to the
        ' catalog's Tables collection.
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            ' The unsaved table is tied to this catalog before any columns or attributes are set
            ' on it.
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            ' Column order here becomes the field order of the stored table; adVarWChar sizes are
            ' maximum character lengths, so NBR holds at most 25 characters and MATMK at most 3.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("MATMK", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CATMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MATCOD", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("OEM", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("SMPF", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SPPF", ADOX.DataTypeEnum.adVarWChar, 1)
            '*************************
            .Columns.Append("NBRH", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("OEMH", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("SMPH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SPPH", ADOX.DataTypeEnum.adVarWChar, 1)
            '*************************
            .Columns.Append("NBRC", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("SMPC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SPPC", ADOX.DataTypeEnum.adVarWChar, 1)
            '*************************
            .Columns.Append("FCYLH", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("FCYLH2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("BOSZ1", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("BOSZ2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("MSIN", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DMSIN", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MSEX", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DMSEX", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BS", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DBS", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("FVALC", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALC", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALC2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALC2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALC3", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALC3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALC4", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALC4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FOILP", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DOILP", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FOILP2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DOILP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALS", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALS2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALS2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALS3", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALS3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FVALS4", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALS4", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("FVALS5", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("DVALS5", ADOX.DataTypeEnum.adVarWChar, 30)

            '*************************
            .Columns.Append("PR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRFS", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRCS", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRHG", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRVC", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PROP", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRVS", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRMSIN", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRMSEX", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PRBS", ADOX.DataTypeEnum.adVarWChar, 4)
            '*******************
            .Columns.Append("PRC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCH", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTH", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCF", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTF", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCHG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTHG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCHG2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTHG2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVC2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVC2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVC3", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVC3", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVC4", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVC4", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCOP", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTOP", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCOP2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTOP2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVS", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVS", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVS2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVS2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVS3", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVS3", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVS4", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVS4", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCVS5", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTVS5", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCMSIN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTMSIN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCMSEX", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTMSEX", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRCBS", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTBS", ADOX.DataTypeEnum.adInteger, 10)
            '*************************
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
            '***************************************************************************
            .Columns.Append("DESH1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESH10", ADOX.DataTypeEnum.adVarWChar, 30)
            '************************************************************
            .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
            '************************************************************
            '************************************************************
            .Columns.Append("LT", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("BRAN2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("BRAN3", ADOX.DataTypeEnum.adVarWChar, 15)
            '***************************************************************
            .Columns.Append("SMPLMK", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SMPLMK2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOMP", ADOX.DataTypeEnum.adVarWChar, 1)
            '**********************************************************
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", ADOX.DataTypeEnum.adVarWChar, 1)
            Dim idx As Integer
            ' Runs over every column appended above, Count - 1 being the last zero-based index;
            ' assigning adColNullable replaces the whole Attributes value, so every column accepts
            ' Null and a row can be stored with only some fields filled.
            For idx = 0 To .Columns.Count - 1
                .Columns(idx).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next idx
        End With

        ' Each index names its columns, so every name must match a column appended above; Unique
        ' and PrimaryKey stay at their defaults, so repeated values are allowed in every indexed
        ' column.
        ExpTableStru.indx0 = New ADOX.Index
        With ExpTableStru.indx0 'INDEX FOR SEARCH
            .Name = "FSETNBR"
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ' Indexes are attached to the unsaved table and are created in the file together with it
        ' at the final append.
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx0)

        ExpTableStru.indx1 = New ADOX.Index
        With ExpTableStru.indx1 'INDEX FOR SEARCH
            .Name = "FSETPR"
            .Columns.Append("PR", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx1)

        ExpTableStru.indx2 = New ADOX.Index
        With ExpTableStru.indx2 'INDEX FOR SEARCH
            ' FSETBRAND is a composite index in the order BRAND, BRAN2, BRAN3, LT, so it helps
            ' lookups that constrain BRAND first; a search on BRAN2 or LT alone does not match its
            ' leading column.
            .Name = "FSETBRAND"
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("BRAN2", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("BRAN3", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("LT", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx2)

        '***********************************
        ExpTableStru.indx3 = New ADOX.Index
        With ExpTableStru.indx3 'INDEX FOR SEARCH
            .Name = "HSETNBR"
            .Columns.Append("NBRH", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx3)

        ExpTableStru.indx4 = New ADOX.Index
        With ExpTableStru.indx4 'INDEX FOR SEARCH
            .Name = "CSETNBR"
            .Columns.Append("NBRC", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx4)

        ExpTableStru.indx5 = New ADOX.Index
        With ExpTableStru.indx5 'INDEX FOR SEARCH
            .Name = "CYLHNBR"
            .Columns.Append("FCYLH", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx5)

        ExpTableStru.indx6 = New ADOX.Index
        With ExpTableStru.indx6 'INDEX FOR SEARCH
            .Name = "MSINNBR"
            .Columns.Append("MSIN", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx6)

        ExpTableStru.indx7 = New ADOX.Index
        With ExpTableStru.indx7 'INDEX FOR SEARCH
            .Name = "MSEXNBR"
            .Columns.Append("MSEX", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx7)

        ExpTableStru.indx8 = New ADOX.Index
        With ExpTableStru.indx8 'INDEX FOR SEARCH
            ' Only the first field of each numbered group gets an index: FVALC, FOILP and FVALS
            ' here, while FVALC2 to FVALC4, FOILP2 and FVALS2 to FVALS5 have none, and likewise
            ' FCYLH has one but FCYLH2 does not.
            .Name = "VSNBR"
            .Columns.Append("FVALC", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx8)

        ExpTableStru.indx9 = New ADOX.Index
        With ExpTableStru.indx9 'INDEX FOR SEARCH
            .Name = "OSNBR"
            .Columns.Append("FOILP", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx9)

        ExpTableStru.indx10 = New ADOX.Index
        With ExpTableStru.indx10 'INDEX FOR SEARCH
            .Name = "SSNBR"
            .Columns.Append("FVALS", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx10)

        ' This single call creates the table with all its columns and indexes in the file; if the
        ' file already contains a FULLSET table, the append fails, the error is skipped, and the
        ' existing table and its rows are kept.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)

        ' Err is compared against one specific code, but both branches release the same objects,
        ' so the state after the method is the same whether or not the table was created.
        If Err.Number = -2147217857 Then
            ProSinMdl01.tbl = Nothing
            ' Closing the connection ends this method's hold on the database file; the shared
            ' fields are then set to Nothing so later code does not pick up a closed connection or
            ' an already appended table.
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        End If
    End Sub
    Public Sub AdoStkFileold2()
    End Sub
End Module
