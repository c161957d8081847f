' Recreates a wide table through an ADOX catalog, but only when the error now held in Err has one
' specific number and the module-level mode TODES equals "TEM". In that case it deletes the
' catalog table named by PINO. It then builds a new table named by TblName, made mostly of
' variable-length text and Double columns, marks every column nullable, adds single-column indexes
' and appends the table to the catalog. On every path it then sets the shared tbl and Cat
' references to Nothing, so a caller must assign Cat again before any later catalog work.
Partial Module ExpTableStru

    ''' <summary>
    ''' Takes no arguments. Everything it reads (Err, TODES, PINO, TblName) and writes (tbl, Cat) is
    ''' module-level state, so it must be called right after the catalog operation whose error it
    ''' inspects, while Cat still refers to that catalog.
    ''' </summary>
    Public Sub ADDNI()
        ' Err is only read here and never cleared, so the error number is still set for the caller
        ' after this returns. Any other number, including 0 when nothing failed, skips to the
        ' release at the end.
        If Err.Number = -2147217857 Then
            ' If the error matches but TODES holds any other value, nothing is deleted or created
            ' and only the references are released.
            If TODES = "TEM" Then
                ' The old table is deleted before the new one is created. If PINO names no table
                ' in Cat, this Delete call raises its own error and the new table is never built.
                Cat.Tables.Delete(PINO)

                ' A fresh Table object is put in the shared tbl field, replacing whatever it held
                ' before.
                tbl = New ADOX.Table
                With tbl
                    ' Setting ParentCatalog first ties the new table and its columns to Cat before
                    ' any column is appended or the table itself is added.
                    .ParentCatalog = Cat
                    .Name = TblName
                    ' Columns.Append takes a name, a type and a defined size. For adVarWChar
                    ' columns the size is the maximum character count, so CODE and SNME below each
                    ' hold at most 8 characters.
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)

                    .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
                    .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)

                    ' These four identifier-style text columns allow 14 or 16 characters. Values
                    ' written into them must fit those limits.
                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)

                    .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("SENDATE", ADOX.DataTypeEnum.adDate, 10)

                    ' Money and rate figures from here on are stored as Double, which gives no
                    ' fixed decimal scale.
                    .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
                    .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)

                    .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)

                    .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)

                    ' The three cheque groups share one layout: number (14 characters), amount
                    ' (Double), bank (12) and account (14). Only the name suffix differs, so code
                    ' that fills them must use the exact spellings, for example CHKNBA, CHKNBR and
                    ' CHKNB2.
                    .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
                    .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)

                    .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
                    .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)

                    .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
                    .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)

                    .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)

                    ' UNIVNBR allows 15 characters, one more than the other number columns in this
                    ' table.
                    .Columns.Append("UNIVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
                    .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)

                    ' Each of these four Double amounts is followed by its own 10-character text
                    ' column.
                    .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
                    .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
                    .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
                    .Columns.Append("OUOUTB", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)

                    .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)

                    ' These five flag columns hold at most 2 characters each.
                    .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)

                    ' These are thirty 75-character text columns, RMK01 to RMK30. The numbers are
                    ' two digits with a leading zero, so code that builds these names in a loop
                    ' must format the index as 01, 02 and so on.
                    .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
                    .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)

                    ' These are twenty 16-character columns, PK01 to PK20, named with the same
                    ' zero-padded scheme.
                    .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)

                    ' These are ten 16-character columns, ST01 to ST10, also zero-padded.
                    .Columns.Append("ST01", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST02", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST03", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST04", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST05", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST06", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST07", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST08", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST09", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("ST10", ADOX.DataTypeEnum.adVarWChar, 16)

                    ' These two columns hold a single character each.
                    .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)

                    ' The loop covers every column appended above, from index 0 to Count − 1; with
                    ' the 124 columns defined here that is i = 0 through 123. Assigning
                    ' adColNullable replaces each column's Attributes value, which lets inserts
                    ' leave any column empty. This must run before Cat.Tables.Append, while the
                    ' columns exist only as definitions on tbl.
                    For i As Double = 0 To tbl.Columns.Count - 1
                        .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Next

                    ' Each Indexes.Append(name, column) call creates an index on one column, named
                    ' after that column. No uniqueness is requested, and adding another index
                    ' later with any of these five names would collide.
                    .Indexes.Append("CODE", "CODE")
                    .Indexes.Append("SENDATE", "SENDATE")
                    .Indexes.Append("ODRDTE", "ODRDTE")
                    .Indexes.Append("DELDTE", "DELDTE")
                    .Indexes.Append("ITMREC", "ITMREC")

                End With

                ' Only this call actually creates the table in the database behind Cat. If it
                ' fails, the Delete at the top has already run, so the table named by PINO is gone
                ' and no replacement exists.
                Cat.Tables.Append(tbl)
            End If
            ' Both references are released and the method exits here, so the release at the bottom
            ' runs only when the error number did not match.
            tbl = Nothing : Cat = Nothing : Exit Sub
        End If

        ' The non-matching path also clears Cat, so every call to this method leaves Cat as
        ' Nothing.
        tbl = Nothing : Cat = Nothing
    End Sub
End Module
