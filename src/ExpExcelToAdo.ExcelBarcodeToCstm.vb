' Imports the rows of one Excel worksheet into TABLE1 of an Access database. Rows whose NBR key is
' new are added with every mapped column. Rows whose NBR already exists get only three columns
' refreshed. Everything runs through shared state in QuareTecMdl01: Conn1/Rs1 hold the target
' table, Conn3/Rs3 hold the worksheet, and Conn5/Rs5 hold a mapping row. That row, read by
' position, gives each sheet column a role such as NBR or Q/C, and its fields FLDA to FLDW name
' the target field for columns 0 to 22, or NOX to skip one. Rs5, Conn5, FldQty, CHOFILE, WkSheet
' and PSWD must be ready before the call. The method closes the sheet and mapping recordsets but
' leaves Rs1/Conn1 open.
Imports ADODB
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Counters for one import run, all reset near the start of ExcelBarcodeToCstm. AddItem counts
    ''' inserted records. PiNbrChg and BarCodeChg count existing records whose column-0 or column-7
    ''' target value actually changed. ALLBLANK is set back to 0 only when a record is inserted, so
    ''' it counts consecutive rows without an insert: skipped rows, rows whose key is too long and
    ''' updated existing rows all add to it. At 100 the loop stops.
    ''' </summary>
    Dim ALLBLANK As Integer, AddItem As Integer, BarCodeChg As Integer, PiNbrChg As Integer

    ''' <summary>
    ''' Runs the whole import in one pass. It opens the database and the sheet, then walks every
    ''' sheet row after the first. For each row it finds the NBR cell and passes it through
    ''' ChkOurnbrAscIICodeDeleteOrNotAdd. It then Seeks that key in TABLE1 and either inserts a full
    ''' record or refreshes an existing one. Last, it closes the sheet and mapping recordsets and
    ''' shows the counts in a message box. Nothing here catches exceptions, so a provider or
    ''' conversion error skips the closing steps below.
    ''' </summary>
    Sub ExcelBarcodeToCstm()
        ' Column index for the three column passes. It is declared Double and is also assigned
        ' inside the first pass to end that loop early.
        Dim GetPoint As Double
        ' The path keeps a trailing semicolon so it can be joined straight onto the next
        ' connection-string part. For example, if Text80 holds " C001 ", Mdb1 becomes OCstmDir &
        ' "C001.MDB;".
        QuareTecMdl01.Mdb1 = QuareTecMdl01.OCstmDir & Trim(Text80.Text) & ".MDB;"
        QuareTecMdl01.SqlString1 = "TABLE1"
        QuareTecMdl01.Conn1 = New ADODB.Connection
        QuareTecMdl01.Rs1 = New ADODB.Recordset
        ' Because Mdb1 already ends in ";", this gives "Data Source=<dir>C001.MDB;Jet
        ' OLEDB:Database Password=<PSWD>;". If that semicolon were removed from Mdb1, the password
        ' clause would run into the file name.
        QuareTecMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & QuareTecMdl01.Mdb1 & "Jet OLEDB:Database Password=" & QuareTecMdl01.PSWD & ";")
        QuareTecMdl01.Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' The index is set before Open. ADO Seek only works on a server-side cursor over a table
        ' opened with adCmdTableDirect and with an Index chosen, and all three are set up here for
        ' the lookup by NBR later in the loop.
        QuareTecMdl01.Rs1.Index = "NBR"
        QuareTecMdl01.Rs1.Open(QuareTecMdl01.SqlString1, QuareTecMdl01.Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs1 as open in the shared module. The flag is left at "Y" on exit because this
        ' routine never closes Rs1.
        QuareTecMdl01.RsOp1 = "Y"
        QuareTecMdl01.Mdb3 = CHOFILE
        ' The Excel OLE DB providers address a worksheet as its name followed by "$", so WkSheet
        ' "Sheet1" becomes the table "Sheet1$".
        QuareTecMdl01.SqlString3 = WkSheet & "$"
        QuareTecMdl01.Conn3 = New ADODB.Connection
        QuareTecMdl01.Rs3 = New ADODB.Recordset
        ' Chooses the provider from the Excel version number. ExcelVer 12 uses ACE 12.0 with the
        ' "Excel 12.0" format. ExcelVer 10 or lower uses Jet 4.0 with "Excel 8.0".
        If QuareTecMdl01.ExcelVer > 10 Then
            ' HDR=No makes the provider return the first sheet row as data and name the columns by
            ' position. That is why fields are read by index and why the loop starts on the second
            ' row.
            QuareTecMdl01.Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 12.0; HDR=No;"" ")
        Else
            QuareTecMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0; HDR=No;"" ")
        End If
        ' A client-side cursor is used for the sheet so that RecordCount below returns the real
        ' row count.
        QuareTecMdl01.Rs3.CursorType = CursorTypeEnum.adOpenDynamic
        QuareTecMdl01.Rs3.LockType = LockTypeEnum.adLockOptimistic
        QuareTecMdl01.Rs3.CursorLocation = CursorLocationEnum.adUseClientBatch
        QuareTecMdl01.Rs3.ActiveConnection = QuareTecMdl01.Conn3
        ' The brackets let the query accept sheet names that contain spaces.
        QuareTecMdl01.Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        QuareTecMdl01.Rs3.Open()
        QuareTecMdl01.RsOp3 = "Y"
        ' BB counts every sheet row, the first row included, because of HDR=No. For a sheet with
        ' one heading row and 50 data rows, BB is 51 while at most 50 rows are processed.
        QuareTecMdl01.BB = QuareTecMdl01.Rs3.RecordCount
        ' Stored in the shared module for other code; nothing in this routine reads it.
        QuareTecMdl01.ProPGM = "EXCELIN"
        ALLBLANK = 0
        ' Moves to the first row and then past it, so the first row is never imported. If the
        ' sheet has only that one row, MoveNext reaches EOF and the loop body never runs.
        QuareTecMdl01.Rs3.MoveFirst()
        QuareTecMdl01.Rs3.MoveNext()
        QuareTecMdl01.CanIn = 0
        ' EE is the 1-based number shown as rows checked. It goes up only when the loop moves
        ' normally to the next row.
        QuareTecMdl01.EE = 1
        PiNbrChg = 0
        BarCodeChg = 0
        AddItem = 0
        Do While Not QuareTecMdl01.Rs3.EOF
            ' Shows progress in the form's title bar on every row: the total BB, the current EE
            ' and the count CanIn of rows accepted so far.
            Text = "現正將 EXCEL 工作表轉入 !   共  " & QuareTecMdl01.BB & "  筆,  目前檢查到  " & QuareTecMdl01.EE & "  筆 !!  可以轉的有:  " & QuareTecMdl01.CanIn & " 筆 !"
            ' Both flags are reset for each row so that the previous row's result cannot carry
            ' over.
            TfrOrNo = "N"
            QuareTecMdl01.DelOrNotAdd = ""
            ' First pass: scans the mapping row to find which sheet column holds the role NBR and
            ' takes this row's key from that cell.
            For GetPoint = 0 To FldQty - 1
                ' Roles are matched by column position: the mapping value at position GetPoint
                ' describes sheet column GetPoint.
                If QuareTecMdl01.Rs5.Fields(GetPoint).Value = "NBR" Then
                    If IsDBNull(QuareTecMdl01.Rs3.Fields(GetPoint).Value) Then
                        TfrOrNo = "N"
                        ' A null key cell rejects the row. Setting the index to FldQty ends the
                        ' For loop, because Next raises it to FldQty + 1, which is past the bound
                        ' FldQty - 1.
                        GetPoint = FldQty
                    Else
                        ' A blank or all-space key also rejects the row, but the scan goes on. If
                        ' several columns are tagged NBR, the last non-null one decides, unless a
                        ' null one ends the scan first.
                        If Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value) <> "" Then
                            ExpTableStru.WCStr = QuareTecMdl01.Rs3.Fields(GetPoint).Value
                            ' WCStr is loaded first because ChkOurnbrAscIICodeDeleteOrNotAdd works
                            ' from ExpTableStru.WCStr and reports through DelOrNotAdd. DelOrNotAdd
                            ' was cleared for this row above.
                            QuareTecMdl01.ChkOurnbrAscIICodeDeleteOrNotAdd()
                            ' "NOTIN" rejects the key. Any other outcome accepts it, and the key
                            ' used from here on is whatever WCStr holds after the call.
                            If QuareTecMdl01.DelOrNotAdd = "NOTIN" Then
                                TfrOrNo = "N"
                            Else
                                TfrOrNo = "Y"
                                ExpTableStru.MON = ExpTableStru.WCStr
                            End If
                        Else
                            TfrOrNo = "N"
                        End If
                    End If
                End If
            Next GetPoint
            ' Only accepted rows touch TABLE1. CanIn counts each of them, including rows that are
            ' later dropped for length and rows that turn out to exist already.
            If TfrOrNo = "Y" Then
                QuareTecMdl01.CanIn += 1
                ' Requery refreshes Rs1 so the Seek sees records added by earlier rows. The index
                ' is assigned again afterwards so that the Seek searches on NBR.
                QuareTecMdl01.Rs1.Requery()
                QuareTecMdl01.Rs1.Index = "NBR"
                ' adSeekFirstEQ moves to the first record whose NBR equals the key. When no record
                ' matches, the cursor ends at EOF, and that is the test for a new key.
                QuareTecMdl01.Rs1.Seek(ExpTableStru.WCStr, ADODB.SeekEnum.adSeekFirstEQ)
                If QuareTecMdl01.Rs1.EOF Then
                    ' Keys longer than 22 characters are not inserted; they only raise ALLBLANK. A
                    ' 22-character key is added, and a 23-character key is dropped.
                    If Not Len(ExpTableStru.WCStr) > 22 Then
                        ALLBLANK = 0
                        ' New-record path. ALLBLANK was reset just above because this row produces
                        ' an insert.
                        QuareTecMdl01.Rs1.AddNew()
                        Dim FF As Integer
                        ' Sets every field of the new record to a default first, so unmapped
                        ' fields are not left null. Fields of type adVarWChar get "", and all
                        ' other types get 0.
                        For FF = 0 To QuareTecMdl01.Rs1.Fields.Count - 1
                            If QuareTecMdl01.Rs1.Fields.Item(FF).Type = ADODB.DataTypeEnum.adVarWChar Then
                                QuareTecMdl01.Rs1.Fields.Item(FF).Value = ""
                            Else
                                QuareTecMdl01.Rs1.Fields.Item(FF).Value = 0
                            End If
                        Next
                        ' The same key goes into both NBR and OURNBR. The record is then saved
                        ' once with its key and defaults, edited again by the column pass below
                        ' and saved a second time at the end.
                        QuareTecMdl01.Rs1.Fields("NBR").Value = ExpTableStru.WCStr
                        QuareTecMdl01.Rs1.Fields("OURNBR").Value = ExpTableStru.WCStr
                        QuareTecMdl01.Rs1.Update()
                        AddItem += 1
                        ' Second pass over the columns. Each sheet column is routed by its role:
                        ' Q/C is split into quantity and pack, numeric roles are converted to
                        ' numbers, and every other role is copied as text into the field named by
                        ' the matching FLDx entry.
                        For GetPoint = 0 To FldQty - 1
                            If QuareTecMdl01.Rs5.Fields(GetPoint).Value = "Q/C" Then
                                ' WCPos is the position of the first "/" in the trimmed cell, or 0
                                ' when the cell is null or has no slash. In that case neither QNTY
                                ' nor PACK is written.
                                If IsDBNull(QuareTecMdl01.Rs3.Fields(GetPoint).Value) Then ExpTableStru.WCPos = 0 Else ExpTableStru.WCPos = InStr(1, Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value), "/")
                                If Not ExpTableStru.WCPos = 0 Then
                                    ' Worked example: for the cell "12 / 48", WCPos is 4.
                                    ' Characters 1 to 3 give "12 ", which trims to 12 and goes to
                                    ' QNTY.
                                    If IsNumeric(Trim(Mid(Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value), 1, ExpTableStru.WCPos - 1))) Then
                                        QuareTecMdl01.Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value), 1, ExpTableStru.WCPos - 1)))
                                    End If
                                    ' For the same cell, up to 8 characters after the slash give "
                                    ' 48", which trims to 48 and goes to PACK. Each half is
                                    ' checked on its own, so "12/x" still sets QNTY and leaves
                                    ' PACK alone.
                                    If IsNumeric(Trim(Mid(Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value), ExpTableStru.WCPos + 1, 8))) Then
                                        QuareTecMdl01.Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(QuareTecMdl01.Rs3.Fields(GetPoint).Value), ExpTableStru.WCPos + 1, 8)))
                                    End If
                                End If
                            Else
                                ' Roles not in this list take the text branch. Roles in the list
                                ' are numeric and take the CDbl branch in the Else part.
                                If QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "ITMREC" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "QTY" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "QUP" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "QNTY" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "PACK" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "CST" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "NW" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "GW" And
                                   QuareTecMdl01.Rs5.Fields(GetPoint).Value <> "NOWPRC" Then
                                    ' Each sheet position is tied to one mapping field: 0 to FLDA,
                                    ' 1 to FLDB, and so on up to 22 to FLDW. A mapping value of
                                    ' NOX skips that column entirely.
                                    If GetPoint = 0 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDA").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(0).Value) Then
                                                ' The cell is cut to the target field's DefinedSize
                                                ' before it is trimmed. For a size of 10,
                                                ' "ABCDEFGHIJKL" stores "ABCDEFGHIJ". For a size of
                                                ' 3, "  ABC" keeps "  A" and stores "A", because the
                                                ' leading spaces use up the width.
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = Trim(Mid(QuareTecMdl01.Rs3.Fields(0).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).DefinedSize))
                                            Else
                                                ' A null cell writes an empty string rather than
                                                ' leaving the default from the initialisation pass.
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    ' Only one of these position blocks can match in a given
                                    ' iteration, since GetPoint has a single value, so the blocks
                                    ' can be reordered without effect.
                                    If GetPoint = 1 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDB").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(1).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(1).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 2 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDC").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(2).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDC").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(2).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDC").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDC").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 3 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDD").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(3).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDD").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(3).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDD").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDD").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 4 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDE").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(4).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDE").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(4).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDE").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDE").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 5 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDF").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(5).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDF").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(5).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDF").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDF").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 6 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDG").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(6).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDG").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(6).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDG").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDG").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 7 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDH").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(7).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(7).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 8 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDI").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(8).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDI").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(8).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDI").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDI").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 9 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDJ").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(9).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDJ").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(9).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDJ").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDJ").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    ' The pattern goes on one letter per position: position 10
                                    ' reads mapping field FLDK and sheet field 10.
                                    If GetPoint = 10 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDK").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(10).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDK").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(10).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDK").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDK").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 11 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDL").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(11).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDL").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(11).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDL").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDL").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 12 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDM").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(12).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDM").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(12).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDM").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDM").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 13 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDN").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(13).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDN").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(13).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDN").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDN").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 14 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDO").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(14).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDO").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(14).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDO").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDO").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 15 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDP").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(15).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDP").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(15).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDP").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDP").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 16 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDQ").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(16).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDQ").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(16).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDQ").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDQ").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 17 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDR").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(17).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDR").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(17).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDR").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDR").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 18 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDS").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(18).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDS").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(18).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDS").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDS").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 19 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDT").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(19).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDT").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(19).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDT").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDT").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 20 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDU").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(20).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDU").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(20).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDU").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDU").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 21 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDV").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(21).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDV").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(21).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDV").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDV").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                    ' Position 22, tied to FLDW, is the last one handled. A
                                    ' text-role column at position 23 or higher is not written
                                    ' anywhere.
                                    If GetPoint = 22 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDW").Value <> "NOX" Then
                                            If Not IsDBNull(QuareTecMdl01.Rs3.Fields(22).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDW").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(22).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDW").Value).DefinedSize)))
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDW").Value).Value = ""
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Numeric branch, with the same position-to-FLDx pairing.
                                    ' IsNumeric gates the conversion: "12.5" stores 12.5. Null,
                                    ' blank or text cells such as "abc" store 0, because IsNumeric
                                    ' is False for them.
                                    If GetPoint = 0 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDA").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(0).Value) Then
                                                ' If a QNTY or PACK column is also mapped directly,
                                                ' this assignment and the Q/C split both write that
                                                ' field. Whichever column comes later in position
                                                ' order wins.
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(0).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 1 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDB").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(1).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(1).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 2 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDC").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(2).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDC").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(2).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDC").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 3 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDD").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(3).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDD").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(3).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDD").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 4 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDE").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(4).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDE").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(4).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDE").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 5 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDF").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(5).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDF").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(5).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDF").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 6 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDG").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(6).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDG").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(6).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDG").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 7 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDH").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(7).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(7).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 8 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDI").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(8).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDI").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(8).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDI").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 9 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDJ").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(9).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDJ").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(9).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDJ").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 10 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDK").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(10).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDK").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(10).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDK").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 11 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDL").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(11).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDL").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(11).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDL").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 12 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDM").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(12).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDM").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(12).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDM").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 13 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDN").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(13).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDN").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(13).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDN").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 14 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDO").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(14).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDO").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(14).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDO").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 15 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDP").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(15).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDP").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(15).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDP").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 16 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDQ").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(16).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDQ").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(16).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDQ").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 17 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDR").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(17).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDR").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(17).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDR").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 18 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDS").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(18).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDS").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(18).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDS").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 19 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDT").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(19).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDT").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(19).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDT").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 20 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDU").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(20).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDU").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(20).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDU").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    If GetPoint = 21 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDV").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(21).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDV").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(21).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDV").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                    ' As in the text branch, numeric columns past position 22 are
                                    ' not written.
                                    If GetPoint = 22 Then
                                        If QuareTecMdl01.Rs5.Fields("FLDW").Value <> "NOX" Then
                                            If IsNumeric(QuareTecMdl01.Rs3.Fields(22).Value) Then
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDW").Value).Value = CDbl(QuareTecMdl01.Rs3.Fields(22).Value)
                                            Else
                                                QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDW").Value).Value = 0
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next GetPoint
                        ' ITMREC takes the value of Rs1.RecordCount at this point, after the new
                        ' record was added. For example, if TABLE1 held 57 records before the
                        ' insert, the value read here would be 58.
                        QuareTecMdl01.Rs1.Fields("ITMREC").Value = QuareTecMdl01.Rs1.RecordCount
                        ' This second Update saves all the column values and ITMREC written since
                        ' the first save.
                        QuareTecMdl01.Rs1.Update()
                    Else
                        ' A key that is too long counts toward the stop threshold like any row
                        ' without an insert.
                        ALLBLANK = ALLBLANK + 1
                    End If
                Else
                    ' Existing-record path. Only sheet positions 0, 1 and 7 are written, through
                    ' FLDA, FLDB and FLDH, and always as trimmed text cut to the field size. Role
                    ' checks, Q/C splitting and numeric conversion do not apply here, and every
                    ' other field keeps its stored value.
                    For GetPoint = 0 To FldQty - 1
                        If GetPoint = 0 Then
                            If QuareTecMdl01.Rs5.Fields("FLDA").Value <> "NOX" Then
                                If Not IsDBNull(QuareTecMdl01.Rs3.Fields(0).Value) Then
                                    ' A change is counted only when the trimmed stored value
                                    ' differs from the new value. A stored "A01" against the cell
                                    ' "A01 " is not counted but is still written back as "A01".
                                    If Trim(QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value) <> Trim(Mid(QuareTecMdl01.Rs3.Fields(0).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).DefinedSize)) Then
                                        PiNbrChg = PiNbrChg + 1
                                    End If
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = Trim(Mid(QuareTecMdl01.Rs3.Fields(0).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).DefinedSize))
                                Else
                                    ' A null cell clears the field to "" without raising PiNbrChg.
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDA").Value).Value = ""
                                End If
                            End If
                        End If
                        If GetPoint = 1 Then
                            If QuareTecMdl01.Rs5.Fields("FLDB").Value <> "NOX" Then
                                If Not IsDBNull(QuareTecMdl01.Rs3.Fields(1).Value) Then
                                    ' Column 1 is always overwritten, and no counter records
                                    ' whether it changed.
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = (Trim(Mid(QuareTecMdl01.Rs3.Fields(1).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).DefinedSize)))
                                Else
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDB").Value).Value = ""
                                End If
                            End If
                        End If
                        If GetPoint = 7 Then
                            If QuareTecMdl01.Rs5.Fields("FLDH").Value <> "NOX" Then
                                If Not IsDBNull(QuareTecMdl01.Rs3.Fields(7).Value) Then
                                    ' Same comparison as for column 0, counted in BarCodeChg. For
                                    ' example, a stored "4710001" against the cell "4710002" adds
                                    ' 1.
                                    If Trim(QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value) <> Trim(Mid(QuareTecMdl01.Rs3.Fields(7).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).DefinedSize)) Then
                                        BarCodeChg = BarCodeChg + 1
                                    End If
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = Trim(Mid(QuareTecMdl01.Rs3.Fields(7).Value, 1, QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).DefinedSize))
                                Else
                                    QuareTecMdl01.Rs1.Fields(QuareTecMdl01.Rs5.Fields("FLDH").Value).Value = ""
                                End If
                            End If
                        End If
                    Next GetPoint
                    ' Saves the refreshed fields. The row still raises ALLBLANK, because only
                    ' inserts reset that counter.
                    QuareTecMdl01.Rs1.Update()
                    ALLBLANK = ALLBLANK + 1
                End If
            Else
                ' Rows rejected in the first pass, for a null, blank or NOTIN key, also count
                ' toward the stop threshold.
                ALLBLANK = ALLBLANK + 1
            End If
            ' Normal case: move to the next sheet row and advance the displayed row number. Once
            ' 100 consecutive rows have passed without an insert, the other branch ends the loop.
            If ALLBLANK < 100 Then
                QuareTecMdl01.Rs3.MoveNext()
                QuareTecMdl01.EE += 1
            Else
                MsgBox("all blank > 100")
                ' MoveLast followed by MoveNext puts the cursor at EOF, so the While test ends the
                ' loop. The remaining rows are left unread and EE is not advanced.
                QuareTecMdl01.Rs3.MoveLast()
                QuareTecMdl01.Rs3.MoveNext()
            End If
        Loop
        ' EE is reset so the next run's progress count starts from 1.
        QuareTecMdl01.EE = 1
        ' Closes the sheet and the mapping recordset and marks both closed. Callers must reopen
        ' Rs5/Conn5 before another run, because the next run reads the mapping again.
        QuareTecMdl01.Rs3.Close()
        QuareTecMdl01.Conn3.Close()
        QuareTecMdl01.RsOp3 = "N"
        QuareTecMdl01.Rs5.Close()
        QuareTecMdl01.Conn5.Close()
        QuareTecMdl01.RsOp5 = "N"
        ' Final report of the three counters for this run: records added, column-7 values changed
        ' and column-0 values changed in existing records.
        MsgBox("客戶的 BARCODE 已經轉入客戶檔了 !! 共: 加了 " & AddItem & " 筆,  BARCODE 更正了 " & BarCodeChg & " 筆 客戶編號 更正了 " & PiNbrChg & " 筆 !!!", MsgBoxStyle.OkOnly)
    End Sub

End Class
