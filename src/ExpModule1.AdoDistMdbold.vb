' Builds the structure of Jet (.mdb) databases through ADOX and ADODB. TTTA defines an 18-column
' GLTBPeriod table on the catalog already held in Cat, makes every column nullable and, once the
' table is appended, lets each accept zero-length strings. AdoDistMdbold makes sure the
' password-protected DISTSIN.MDB file exists, connects a fresh catalog to it, tries to add the
' 126-column DISTLIST table, then closes the connection. Both routines work through the shared Cat
' variable and set it to Nothing at the end, so any later catalog work must assign Cat again
' first.
Imports VB = Microsoft.VisualBasic

Imports PELNEREX.ProSinMdl01


Partial Module ExpModule1

    ''' <summary>
    ''' Needs Cat to hold a catalog with an active connection before it is called, because the new
    ''' table is appended straight to it. There is no error handling here, so if GLTBPeriod already
    ''' exists the append raises an error to the caller.
    ''' </summary>
    Sub TTTA()
        tbl = New ADOX.Table()
        tbl.Name = "GLTBPeriod"
        With tbl.Columns

            ' The trailing numbers are zero-based column positions. Integer and double columns
            ' pass size 0, while text columns pass their maximum length in characters: 7 for
            ' Number and 40 for Description.
            .Append("FinancialCategory", ADOX.DataTypeEnum.adInteger, 0) '0
            .Append("Number", ADOX.DataTypeEnum.adVarWChar, 7) '1
            .Append("Description", ADOX.DataTypeEnum.adVarWChar, 40) '2
            .Append("Category", ADOX.DataTypeEnum.adInteger, 0) '3
            .Append("NumberSubAccs", ADOX.DataTypeEnum.adInteger, 0) '4
            .Append("BalanceThisTot", ADOX.DataTypeEnum.adDouble, 0) '5
            .Append("BalanceThis01", ADOX.DataTypeEnum.adDouble, 0) '6
            .Append("BalanceThis02", ADOX.DataTypeEnum.adDouble, 0) '7
            .Append("BalanceThis03", ADOX.DataTypeEnum.adDouble, 0) '8
            .Append("BalanceThis04", ADOX.DataTypeEnum.adDouble, 0) '9
            .Append("BalanceThis05", ADOX.DataTypeEnum.adDouble, 0) '10
            .Append("BalanceThis06", ADOX.DataTypeEnum.adDouble, 0) '11
            .Append("BalanceThis07", ADOX.DataTypeEnum.adDouble, 0) '12
            .Append("BalanceThis08", ADOX.DataTypeEnum.adDouble, 0) '13
            .Append("BalanceThis09", ADOX.DataTypeEnum.adDouble, 0) '14
            .Append("BalanceThis10", ADOX.DataTypeEnum.adDouble, 0) '15
            .Append("BalanceThis11", ADOX.DataTypeEnum.adDouble, 0) '16
            .Append("BalanceThis12", ADOX.DataTypeEnum.adDouble, 0) '17

            ' Attribute value 2 is the ADOX nullable flag, so a row may leave any of these columns
            ' empty.
            .Item("FinancialCategory").Attributes = 2
            .Item("Number").Attributes = 2
            .Item("Description").Attributes = 2
            .Item("Category").Attributes = 2
            .Item("NumberSubAccs").Attributes = 2
            .Item("BalanceThisTot").Attributes = 2
            .Item("BalanceThis01").Attributes = 2
            .Item("BalanceThis02").Attributes = 2
            .Item("BalanceThis03").Attributes = 2
            .Item("BalanceThis04").Attributes = 2
            .Item("BalanceThis05").Attributes = 2
            .Item("BalanceThis06").Attributes = 2
            .Item("BalanceThis07").Attributes = 2
            .Item("BalanceThis08").Attributes = 2
            .Item("BalanceThis09").Attributes = 2
            .Item("BalanceThis10").Attributes = 2
            .Item("BalanceThis11").Attributes = 2
            .Item("BalanceThis12").Attributes = 2

        End With
        ' The Jet provider properties of a column become reachable only once the table is attached
        ' to a connected catalog. That is why the zero-length loop runs after this append and not
        ' inside the With block.
        Cat.Tables.Append(tbl)

        ' With 18 columns, Count - 1 is 17, so k runs from 0 to 17. Each column is looked up by
        ' its own name, which finds the same column as the index. A value of -1 is True, so empty
        ' strings are stored as empty instead of being rejected.
        For k = 0 To tbl.Columns.Count - 1

            'Manter os valores zero length
            tbl.Columns(tbl.Columns(k).Name).Properties("Jet OLEDB:allow zero length").Value = -1

        Next


        ' Releasing Cat leaves the caller to create and connect a new catalog before making any
        ' further catalog call.
        Cat = Nothing

    End Sub


    Public Sub AdoDistMdbold()

        ' k is a Double but serves only as the column index in the loop below, where it takes the
        ' whole numbers 0 to 125.
        Dim k As Double
        Dim TMPSTA As String

        DbsName = "C:\TOPEXP\DISTSIN.MDB"
        TblName = "DISTLIST"


        ' Dir returns an empty string when no file matches the path. An empty result therefore
        ' means the database must be created before it can be opened.
        TMPSTA = Trim(VB.Dir(DbsName))


        If TMPSTA = "" Then

            ' PSWD goes into this creation string and into the open string below, so a file
            ' created here opens with the same password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
           "Data Source=" & DbsName & ";" & _
           "Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.Catalog()

            Cat.Create(strConn)
            ' The creating catalog is dropped at once. The file is then reopened through an
            ' explicit ADODB connection, which the routine can close itself at the end.
            Cat = Nothing

        End If

        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection

        ' Errors from this open, and from Create above, still reach the caller, because error
        ' trapping is switched on only after this point.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
        Cat.ActiveConnection = CatConn


        'Create a table.

        On Error Resume Next

        ' From here on every error is skipped and execution carries on at the next line. A failed
        ' column or table append therefore leaves the table short or unwritten without stopping
        ' the routine, and Err keeps the error number for the check below.
        Dim tblDistMDB As ADOX.Table
        tblDistMDB = New ADOX.Table
        With tblDistMDB
            .Name = TblName
            With .Columns

                ' The columns run in groups: one-character flags and short codes, BRD1 to BRD31 at
                ' eight characters each, a block of doubles ending at FA000, and then longer text
                ' fields from TL0 to VERATTR. That gives 68 columns up to FA000 and 126 in all.
                .Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("PRD", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("PSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("OSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("MSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("ESTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("TST", ADOX.DataTypeEnum.adVarWChar, 3)
                .Append("AUT", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("ALT", ADOX.DataTypeEnum.adDouble, 4)
                .Append("RTD", ADOX.DataTypeEnum.adVarWChar, 3)
                .Append("SBD", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD1", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD2", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD3", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD4", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD5", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD6", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD7", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD8", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD9", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD10", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD11", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD12", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD13", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD14", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD15", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD16", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD17", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD18", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD19", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD20", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD21", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD22", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD23", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD24", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD25", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD26", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD27", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD28", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD29", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD30", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("BRD31", ADOX.DataTypeEnum.adVarWChar, 8)
                .Append("PISZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("QTSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("CSSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("CNSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("FASZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("PKSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ACSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("PIRC", ADOX.DataTypeEnum.adDouble, 4)
                .Append("QTRC", ADOX.DataTypeEnum.adDouble, 4)
                .Append("PIMO", ADOX.DataTypeEnum.adDouble, 4)
                .Append("PIM2", ADOX.DataTypeEnum.adDouble, 4)
                .Append("PIM3", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ODFLOW", ADOX.DataTypeEnum.adDouble, 4)
                .Append("QTSTA", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ODSTA", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ALLDTA", ADOX.DataTypeEnum.adDouble, 4)
                .Append("EPIZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("EQTZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ECSZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("ECNZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("EPKZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("EACZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("LFAZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("LMAZ", ADOX.DataTypeEnum.adDouble, 4)
                .Append("LODFLW", ADOX.DataTypeEnum.adDouble, 4)
                .Append("FA000", ADOX.DataTypeEnum.adDouble, 4)

                ' NTDIR and NTDPT come in ten pairs of 100 and 30 characters. NOVDIR and NOVDPT
                ' come in five groups that add the one-character NOVMK field, and NOTDIR and
                ' NOTDPT follow in ten more pairs.
                .Append("TL0", ADOX.DataTypeEnum.adVarWChar, 40)
                .Append("OS", ADOX.DataTypeEnum.adVarWChar, 2)
                .Append("NTDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NTDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NTDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOVDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVMK1", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("NOVDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOVDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVMK2", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("NOVDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOVDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVMK3", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("NOVDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOVDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVMK4", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("NOVDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOVDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOVMK5", ADOX.DataTypeEnum.adVarWChar, 1)
                .Append("NOTDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("NOTDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("NOTDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Append("VERATTR", ADOX.DataTypeEnum.adVarWChar, 10)

                ' Inside this With, the leading dot refers to tblDistMDB.Columns, so Count is 126
                ' and k runs from 0 to 125. Each column is marked nullable by its position rather
                ' than by its name.
                For k = 0 To tblDistMDB.Columns.Count - 1

                    .Item(k).Attributes = 2

                Next

            End With
        End With

        ' If DISTLIST is already in the file, this append raises an error that Resume Next
        ' swallows. The existing table and its rows are left as they were.
        Cat.Tables.Append(tblDistMDB)

        ' The test singles out one error number, but both branches release the table, close and
        ' drop the connection and clear Cat in the same order. The routine therefore ends the same
        ' way whichever error occurred, or if none did.
        If Err.Number = -2147217857 Then

            tblDistMDB = Nothing
            ' The connection must be closed while CatConn still refers to it, before the reference
            ' is dropped. Cat is cleared last, so the next caller starts from a fresh catalog.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else

            tblDistMDB = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing


        End If

    End Sub

End Module
