Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports ADOX
Imports PELNEREX.ProSinMdl01

Partial Module ExpBrarorexA

    ''' <summary>
    ''' Makes sure the password-protected Jet database at OperDir plus PIMORE2.MDB exists and holds
    ''' a PIRECORD table, then calls FirstOPenFile. It uses the module-level Cat, CatConn, tbl and
    ''' indx0, and releases each before it returns. If appending the table raises error code
    ''' -2147217857, it closes and returns early without calling FirstOPenFile. With any other error
    ''' code, or none, it goes on to FirstOPenFile.
    ''' </summary>
    Public Sub AdoPiMore2()
        ' The path is built by plain concatenation, so OperDir must already end with a path
        ' separator or the file lands beside the intended folder.
        DbsName = OperDir & "PIMORE2.MDB"
        TblName = "PIRECORD"
        ' Dir returns an empty string when no file matches, so the empty database is created only
        ' on first use. An existing file is reused as it is.
        If Trim(Dir(DbsName)) = "" Then
            ' The Jet OLEDB:Database Password property sets the password on the new file. The open
            ' below passes PSWD again and can only succeed when the file carries that same
            ' password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            ' Closing the connection that Create left open releases the new file before it is
            ' reopened on a separate connection below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New CatalogClass
        CatConn = New ADODB.Connection
        ' The open comes before On Error Resume Next, so a missing file or a wrong password raises
        ' a normal exception here instead of being swallowed.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From this point any failing statement is skipped and execution continues. The Err check
        ' after Tables.Append sees the most recent error raised since here, not only one from the
        ' append itself.
        On Error Resume Next

        ' The table is only a definition held in memory until Cat.Tables.Append writes it to the
        ' file. Attaching ParentCatalog first lets the column and index settings below be applied
        ' against this catalog's provider.
        tbl = New TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar columns the third argument is the defined size, so PINUMBER holds up
            ' to 14 characters, as it does in the composite index below.
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ACODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SHPRT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TRSPT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESTN", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DSTNBL", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("DESC", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESD", DataTypeEnum.adVarWChar, 80)
            ' BLN11 through BLN40 are thirty text columns of 80 characters each, appended in
            ' numeric order.
            .Columns.Append("BLN11", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN12", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN13", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN14", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN15", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN16", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN17", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN18", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN19", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN20", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN21", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN22", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN23", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN24", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN25", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN26", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN27", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN28", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN29", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN30", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("BLN31", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN32", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN33", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN34", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN35", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN36", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN37", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN38", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN39", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLN40", DataTypeEnum.adVarWChar, 80)



            .Columns.Append("SONO", DataTypeEnum.adVarWChar, 14)
            ' CNSG1 to CNSG7 and NOTY1 to NOTY5 are runs of 60-character text columns, seven and
            ' five of them respectively.
            .Columns.Append("CNSG1", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG2", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG3", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG4", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG5", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG6", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CNSG7", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY1", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY2", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY3", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY4", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("NOTY5", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("FRTMRK", DataTypeEnum.adVarWChar, 20)
            ' INVAMT, INSPLU and INSUAMT are numeric adDouble columns, unlike the text columns
            ' around them.
            .Columns.Append("INVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("INSPLU", DataTypeEnum.adDouble, 5)
            .Columns.Append("INSUAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("LSTRM", DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("BLNBR", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("INNBR", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("PKGS1", DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKCTN", DataTypeEnum.adDouble, 6)
            .Columns.Append("PKINV", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("TGW", DataTypeEnum.adDouble, 10)
            .Columns.Append("WTINV", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("TMEA", DataTypeEnum.adDouble, 10)
            .Columns.Append("MEINV", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("LCNO", DataTypeEnum.adVarWChar, 25)
            .Columns.Append("PREPAY", DataTypeEnum.adVarWChar, 25)
            .Columns.Append("ILNO", DataTypeEnum.adVarWChar, 25)
            .Columns.Append("UNINBR", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("QTYDS1", DataTypeEnum.adVarWChar, 97)
            .Columns.Append("QTYDS2", DataTypeEnum.adVarWChar, 97)
            .Columns.Append("INSG1", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG2", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG3", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("INSG4", DataTypeEnum.adVarWChar, 60)

            .Columns.Append("ITRM0", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM1", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM2", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM3", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM4", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM5", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM6", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM7", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM8", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("ITRM9", DataTypeEnum.adVarWChar, 40)


            ' The B4 and AF groups repeat the same layout, FROM1 32, FROM2 8, TO1 24, TO2 16 and
            ' BY 15 characters, once under each prefix.
            .Columns.Append("B4FROM1", DataTypeEnum.adVarWChar, 32)
            .Columns.Append("B4FROM2", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("B4TO1", DataTypeEnum.adVarWChar, 24)
            .Columns.Append("B4TO2", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("B4BY", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("AFFROM1", DataTypeEnum.adVarWChar, 32)
            .Columns.Append("AFFROM2", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("AFTO1", DataTypeEnum.adVarWChar, 24)
            .Columns.Append("AFTO2", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("AFBY", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHMK1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK10", DataTypeEnum.adVarWChar, 30)
            ' UQ01 to UQ16 and UT01 to UT16 form sixteen pairs. Each pair is an adDouble column
            ' followed by a 5-character text column with the same two-digit suffix.
            .Columns.Append("UQ01", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT01", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ02", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT02", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ03", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT03", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ04", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT04", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ05", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT05", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ06", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT06", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ07", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT07", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ08", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT08", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ09", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT09", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ10", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT10", DataTypeEnum.adVarWChar, 5)

            .Columns.Append("UQ11", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT11", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ12", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT12", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ13", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT13", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ14", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT14", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ15", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT15", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UQ16", DataTypeEnum.adDouble, 8)
            .Columns.Append("UT16", DataTypeEnum.adVarWChar, 5)


            .Columns.Append("TARIFF", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ORITYPE", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ORICNTY1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ORICNTY2", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("TPAG", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("FCTY1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FCTY2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FCTY3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MEDS1", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS2", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS3", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEDS4", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP1", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP2", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP3", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEIMP4", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("MEMK", DataTypeEnum.adVarWChar, 1)

            ' Count is read after every Append above, so the loop covers all columns of the table.
            ' Each column's Attributes is set to adColNullable, and a row can therefore be stored
            ' with any column left empty.
            For ii As Integer = 0 To tbl.Columns.Count - 1
                .Columns(ii).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' The index is named PINUMBER and spans PINUMBER and then BATCH, in that order. Its
            ' Unique and PrimaryKey properties are left at their defaults.
            indx0 = New IndexClass
            With indx0
                .Name = "PINUMBER"
                ' The empty second argument leaves the column type at its default, which suits an
                ' index column that refers to an existing table column by name.
                .Columns.Append("PINUMBER", , 0)
                .Columns.Append("BATCH", , 0)
            End With
            ' The index is added to the table definition before the table is appended, so both
            ' reach the database in the single Tables.Append call below.
            .Indexes.Append(indx0)
        End With
        ' When the file was reused and already holds the table, this call can fail. Under On Error
        ' Resume Next that failure only shows up in Err.Number.
        Cat.Tables.Append(tbl)
        ' Only this exact code takes the early exit, which skips FirstOPenFile. Every other code,
        ' and success, falls through to the same cleanup and then to FirstOPenFile.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            ' The early exit releases the table, the connection and the catalog just as the normal
            ' path does, so no later call finds the file held open by this method.
            CatConn = Nothing : Cat = Nothing : Exit Sub
        End If
        tbl = Nothing
        ' The connection is closed before FirstOPenFile runs, so this method no longer holds the
        ' database file when that call starts.
        CatConn.Close()
        CatConn = Nothing : Cat = Nothing
        FirstOPenFile()
    End Sub

    ''' <summary>
    ''' Sets the module-level AA1 to an empty string. The second assignment repeats the first and
    ''' changes nothing.
    ''' </summary>
    Public Sub XXXX()
        AA1 = ""
        AA1 = ""
    End Sub

End Module
