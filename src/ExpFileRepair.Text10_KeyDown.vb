' Rebuilds the indexes on TABLE1 inside a password-protected Jet .MDB file, picked by the
' MaintainFile mode and the number typed into Text10 when Enter is pressed. Each of the four mode
' branches (PI, QT, FA, CS) follows the same path. It builds the file path and confirms the file
' exists with Dir, then opens an ADODB connection with PSWD and attaches an ADOX Catalog to it. It
' records which known indexes exist, deletes them, appends fresh definitions, and closes the
' connection. The handler shares many form- or module-level variables (DbsName, Cat, CatConn, the
' AA1 to FF1 flags, MTN) and always ends by closing this form and showing EXPALL.
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every key reaches this handler, but only Enter with non-blank text does any work; other keys
    ''' and blank input leave the form open and unchanged.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Trim makes input of only spaces count as empty, so nothing is looked up for it.
            If Trim(Text10.Text) <> "" Then
                '----------------------------------------------------------------------------------------
                If MaintainFile = "PI" Then
                    PINO = Trim(Text10.Text)
                    ' With input " A123 " trimmed to "A123", DbsName becomes OPIDIR followed by
                    ' "A123.MDB", so OPIDIR must already end with a path separator.
                    DbsName = OPIDIR + PINO + ".MDB"
                    ' Dir returns an empty string when nothing matches the path, which is taken as
                    ' "file missing".
                    If Trim(Dir(DbsName)) = "" Then
                        ' The message says the named official invoice is not in the system and
                        ' cannot be repaired; MTN is not reset on this path.
                        MsgBox("系統中沒有 " + PINO + " 這張官式發票 ! 無法維修 !!")
                        ' Closing this form and showing EXPALL is how every outcome, missing or
                        ' repaired, returns to the calling screen.
                        Me.Close()
                        EXPALL.Show()
                    Else
                        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";"
                        Cat = New ADOX.Catalog
                        CatConn = New ADODB.Connection
                        ' Open sits before Try, so an open failure (for example a wrong password)
                        ' leaves the handler before Finally exists. The Finally below only runs
                        ' once a live connection is held.
                        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" &
                                     "data source=" + DbsName + ";" &
                                     "Jet OLEDB:Database Password=" + PSWD + ";")
                        Try
                        ' The catalog works through the already opened, password-carrying
                        ' connection, so every later Tables and Indexes call acts on this same
                        ' file.
                        Cat.ActiveConnection = CatConn
                        ' The flags are cleared first so that values left from an earlier run
                        ' cannot trigger a Delete for an index that is not there, which ADOX would
                        ' reject with an error.
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        ' The loop only records which names exist and deletes nothing. Deleting
                        ' inside it would shrink the Indexes collection while X1 still walks
                        ' positions up to the original Count - 1, skipping entries or running past
                        ' the end.
                        For X1 As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "ITMREC" Then
                                AA1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "NBR" Then
                                BB1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "OURNBR" Then
                                CC1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "CSREC" Then
                                DD1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "FCTY" Then
                                EE1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "BRCN" Then
                                FF1 = "HAVE"
                            End If
                        Next X1
                        ' Each Delete is guarded by its flag, so a file lacking some of these
                        ' indexes is still repaired and missing ones are simply created below.
                        If AA1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                        End If
                        If BB1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("NBR")
                        End If
                        If CC1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                        End If
                        If DD1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("CSREC")
                        End If
                        If EE1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("FCTY")
                        End If
                        If FF1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("BRCN")
                        End If
                        ' After the deletes, all six indexes are created again whether or not they
                        ' existed before. This leaves TABLE1 with exactly these definitions for
                        ' these names, and Unique and PrimaryKey are left at their ADOX defaults.
                        indx0 = New ADOX.Index
                        With indx0
                            .Name = "ITMREC"
                            ' The column name given here must match an existing TABLE1 column. The
                            ' type and size passed are only a description of the index column and
                            ' do not alter the table.
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx0)
                        indx1 = New ADOX.Index
                        With indx1
                            .Name = "NBR"
                            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx1)
                        indx2 = New ADOX.Index
                        With indx2
                            .Name = "OURNBR"
                            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx2)
                        indx3 = New ADOX.Index
                        With indx3
                            .Name = "CSREC"
                            .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx3)
                        ' FCTY is the only composite index in the PI and QT layouts. Rows are
                        ' ordered by FCTY first and then by ITMREC within each FCTY value.
                        indx4 = New ADOX.Index
                        With indx4
                            .Name = "FCTY"
                            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx4)
                        indx5 = New ADOX.Index
                        With indx5
                            .Name = "BRCN"
                            .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        ' Appending an index writes it into the .MDB at once through the open
                        ' connection; there is no separate save step for the catalog.
                        Cat.Tables("TABLE1").Indexes.Append(indx5)

                        ' Clearing the flags again leaves no "HAVE" values behind for other code
                        ' that shares these variables; an exception before this point would skip
                        ' it.
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        Finally
                        CatConn.Close()
                        End Try
                        ' These lines, the success message and MTN = "N" are reached only when the
                        ' Try block finished without an exception; otherwise the error propagates
                        ' out of the handler with the form still open.
                        CatConn = Nothing
                        Cat = Nothing
                        MsgBox("維修好了  !!!!")
                        ' MTN is set to "N" only after a successful repair, never on the
                        ' file-missing path.
                        MTN = "N"
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
                '------------------------------------------------------------------------------------------
                If MaintainFile = "QT" Then
                    PINO = Trim(Text10.Text)
                    ' AdoQtFile runs only in this branch and before the path is built, so anything
                    ' it sets is in place before the file check.
                    AdoQtFile()
                    DbsName = OQtDir + PINO + ".MDB"
                    If Trim(Dir(DbsName)) = "" Then
                        ' The message reports that no quotation with this number exists.
                        MsgBox("系統中沒有 " + PINO + " 這張報價單 ! 無法維修 !!")
                        Me.Close()
                        EXPALL.Show()
                    Else
                        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";"
                        Cat = New ADOX.Catalog
                        CatConn = New ADODB.Connection
                        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" &
                                     "data source=" + DbsName + ";" &
                                     "Jet OLEDB:Database Password=" + PSWD + ";")
                        Try
                        Cat.ActiveConnection = CatConn
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        ' Same record-then-delete scan as the PI block, with AA1 to FF1 mapped to
                        ' the same six index names in the same order.
                        For X1 As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "ITMREC" Then
                                AA1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "NBR" Then
                                BB1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "OURNBR" Then
                                CC1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "CSREC" Then
                                DD1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "FCTY" Then
                                EE1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "BRCN" Then
                                FF1 = "HAVE"
                            End If
                        Next X1
                        If AA1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                        End If
                        If BB1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("NBR")
                        End If
                        If CC1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                        End If
                        If DD1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("CSREC")
                        End If
                        If EE1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("FCTY")
                        End If
                        If FF1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("BRCN")
                        End If
                        ' The six definitions below repeat the PI block exactly, including the
                        ' two-column FCTY index.
                        indx0 = New ADOX.Index
                        With indx0
                            .Name = "ITMREC"
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx0)
                        indx1 = New ADOX.Index
                        With indx1
                            .Name = "NBR"
                            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx1)
                        indx2 = New ADOX.Index
                        With indx2
                            .Name = "OURNBR"
                            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx2)
                        indx3 = New ADOX.Index
                        With indx3
                            .Name = "CSREC"
                            .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx3)
                        ' As in PI, FCTY is a composite of FCTY then ITMREC.
                        indx4 = New ADOX.Index
                        With indx4
                            .Name = "FCTY"
                            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx4)
                        indx5 = New ADOX.Index
                        With indx5
                            .Name = "BRCN"
                            .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        Cat.Tables("TABLE1").Indexes.Append(indx5)

                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        Finally
                        CatConn.Close()
                        End Try
                        CatConn = Nothing
                        Cat = Nothing
                        ' The success message means "repaired"; the same text is used in every
                        ' branch.
                        MsgBox("維修好了  !!!!")
                        MTN = "N"
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
                '------------------------------------------------------------------------------------------
                If MaintainFile = "FA" Then
                    MFA = Trim(Text10.Text)
                    ' The entered value goes into MFA rather than PINO and names a factory file
                    ' under OFctyDir.
                    DbsName = OFctyDir + MFA + ".MDB"
                    If Trim(Dir(DbsName)) = "" Then
                        ' The message reports that no factory with this code exists.
                        MsgBox("系統中沒有 " + MFA + " 這個工廠 ! 無法維修 !!")
                        Me.Close()
                        EXPALL.Show()
                    Else
                        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";"
                        Cat = New ADOX.Catalog
                        CatConn = New ADODB.Connection
                        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" &
                                     "data source=" + DbsName + ";" &
                                     "Jet OLEDB:Database Password=" + PSWD + ";")
                        Try
                        Cat.ActiveConnection = CatConn
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        ' The same scan pattern keeps deletion out of the loop so collection
                        ' positions stay stable.
                        For X1 As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "NBR" Then
                                AA1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "OURNBR" Then
                                BB1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "FCTYNBR" Then
                                CC1 = "HAVE"
                            End If
                        Next X1
                        If AA1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("NBR")
                        End If
                        If BB1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                        End If
                        If CC1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("FCTYNBR")
                        End If
                        ' This Append overload takes an index name and a column name and builds a
                        ' one-column index in one call. Each index is named after its own column,
                        ' so the column must exist in TABLE1.
                        Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                        Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                        Cat.Tables("TABLE1").Indexes.Append("FCTYNBR", "FCTYNBR")
                        ' DD1 to FF1 were never set in this branch, but all six are still cleared
                        ' so the shared flags end in the same state as after the other branches.
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        Finally
                        CatConn.Close()
                        End Try
                        CatConn = Nothing
                        Cat = Nothing
                        MsgBox("維修好了  !!!!")
                        MTN = "N"
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
                '------------------------------------------------------------------------------------------
                If MaintainFile = "CS" Then
                    MCSTM = Trim(Text10.Text)
                    DbsName = OCstmDir + MCSTM + ".MDB"
                    If Trim(Dir(DbsName)) = "" Then
                        ' The message reports that no customer with this code exists.
                        MsgBox("系統中沒有 " + MCSTM + " 這個客戶 ! 無法維修 !!")
                        Me.Close()
                        EXPALL.Show()
                    Else
                        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";"
                        Cat = New ADOX.Catalog
                        CatConn = New ADODB.Connection
                        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" &
                                     "data source=" + DbsName + ";" &
                                     "Jet OLEDB:Database Password=" + PSWD + ";")
                        Try
                        Cat.ActiveConnection = CatConn
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        ' AA1, BB1 and CC1 here stand for NBR, OURNBR and PINBR in that order.
                        For X1 As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "NBR" Then
                                AA1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "OURNBR" Then
                                BB1 = "HAVE"
                            End If
                            If Cat.Tables("TABLE1").Indexes(X1).Name = "PINBR" Then
                                CC1 = "HAVE"
                            End If
                        Next X1
                        If AA1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("NBR")
                        End If
                        If BB1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                        End If
                        If CC1 = "HAVE" Then
                            Cat.Tables("TABLE1").Indexes.Delete("PINBR")
                        End If
                        ' The three indexes are rebuilt with the name-and-column overload, each on
                        ' the column of the same name.
                        Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                        Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                        Cat.Tables("TABLE1").Indexes.Append("PINBR", "PINBR")
                        AA1 = ""
                        BB1 = ""
                        CC1 = ""
                        DD1 = ""
                        EE1 = ""
                        FF1 = ""
                        Finally
                        CatConn.Close()
                        End Try
                        CatConn = Nothing
                        Cat = Nothing
                        ' As in every branch, success ends with a message, MTN reset to "N", this
                        ' form closed and EXPALL shown.
                        MsgBox("維修好了  !!!!")
                        MTN = "N"
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
            End If
        End If
    End Sub

End Class
