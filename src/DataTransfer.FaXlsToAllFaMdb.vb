' Reads an Excel worksheet row by row into the already-open Rs1 recordset, then passes every row
' of Rs1 through FaItemToAlldtaMfa. The sheet is opened through a Jet OLE DB connection as Rs3.
' The current record of Rs5 acts as a column map: its value at each index marks the NBR and Q/C
' columns and chooses text or numeric conversion, and its fields FLDA to FLDW name the Rs1 target
' for sheet columns 0 to 22. Rs1 and Rs5 must be open, and Rs5 positioned on its map row, before
' the call. The method closes every recordset it uses, closes this form and shows EXPALL.
Imports ADODB

Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two passes over shared form-level state. First it copies every sheet row that has a
    ''' non-blank NBR cell into Rs1. Then it walks all of Rs1 in NBR index order to fill nulls and
    ''' hand each row's keys to FaItemToAlldtaMfa. CHOFILE, WkSheet, FldQty, Rs1, Conn1, Rs5 and
    ''' Conn5 must already be set when it is called.
    ''' </summary>
    Sub FaXlsToAllFaMdb()

        ' Stores the chosen workbook path and the sheet reference in the shared fields, next to
        ' the connection and recordset that are opened from them.
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$"

        Conn3 = New Connection
        Rs3 = New Recordset
        ' Jet reads the .xls file as a database through the Excel 8.0 driver. HDR=No makes the
        ' first sheet row come back as ordinary data, with columns reached only by position, so
        ' every Rs3 access below uses an index rather than a name.
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0;HDR=No;""")
        Rs3.CursorType = CursorTypeEnum.adOpenDynamic
        Rs3.LockType = LockTypeEnum.adLockOptimistic
        ' A client-side cursor lets RecordCount return the real row count instead of -1, so the
        ' total shown in the progress caption is meaningful.
        Rs3.CursorLocation = CursorLocationEnum.adUseClient
        Rs3.ActiveConnection = Conn3
        ' Jet addresses a worksheet as its name followed by "$" inside brackets, so a sheet called
        ' Sheet1 becomes [Sheet1$].
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$" & "]"
        Rs3.Open()

        ' BB is the total number of sheet rows, the first row included, and is used only for the
        ' progress caption.
        BB = Rs3.RecordCount
        ' ALLBLANK counts consecutive rows without an NBR value and serves as the early-stop
        ' counter further down.
        ALLBLANK = 0
        Rs3.MoveFirst()
        ' Skips the first sheet row. Because HDR=No returns it as data, it would otherwise be
        ' imported as an item. EE starts at 1 to count that skipped row.
        Rs3.MoveNext()
        EE = 1
        Do Until Rs3.EOF
            ' Assigning Text sets the form's caption. It shows the total rows, the current row
            ' number and the current run of blank rows.
            Text = "現正將 EXCEL 工作表轉入 !   共  " & BB & "  筆,  目前轉到  " & EE & "  筆 !!  原廠號空白:  " & ALLBLANK
            ' A row is imported only if at least one column that Rs5 marks as NBR holds a
            ' non-null, non-blank value after trimming. If several columns are marked NBR, any one
            ' of them is enough.
            TfrOrNo = "N"
            ' FldQty sets how many sheet columns are examined. It must not exceed the column count
            ' of Rs3 or of Rs5, or Fields(i) fails with an index error.
            For i As Double = 0 To FldQty - 1
                If Rs5.Fields(i).Value = "NBR" Then
                    If Not IsDBNull(Rs3.Fields(i).Value) AndAlso Trim(Rs3.Fields(i).Value) <> "" Then
                        TfrOrNo = "Y"
                    End If
                End If
            Next i
            If TfrOrNo = "Y" Then
                ' A transferred row resets the blank run, so only 100 blank rows in a row, not 100
                ' in total, end the read.
                ALLBLANK = 0
                Rs1.AddNew()
                ' Pre-fills the new Rs1 record: wide-string fields (ADO type 202, adVarWChar) get
                ' an empty string and every other field gets 0. Columns that the map leaves out,
                ' or marks NOX, therefore hold defaults instead of null.
                For i As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                Next i

                ' Second loop over the same columns does the actual copy. Q/C cells are split into
                ' two numbers. Other columns go to the Rs1 field named by the matching FLDx entry,
                ' either as trimmed text or as a number.
                For i As Double = 0 To FldQty - 1
                    ' A Q/C cell holds a quantity and a pack size separated by "/". For example,
                    ' "12 / 6" trims to "12 / 6", WCPos becomes 4, the left part "12" goes to QNTY
                    ' and the right part "6" goes to PACK.
                    If Rs5.Fields(i).Value = "Q/C" Then
                        ' The DBNull test comes first so that InStr is never given a null cell. A
                        ' null or slash-less cell leaves WCPos at 0, and QNTY and PACK keep the 0
                        ' written by the pre-fill.
                        If IsDBNull(Rs3.Fields(i).Value) Then WCPos = 0 Else WCPos = InStr(1, Trim(Rs3.Fields(i).Value), "/")
                        If WCPos <> 0 Then
                            ' Each half is written only if it parses as a number. "A/6" sets PACK
                            ' to 6 and leaves QNTY at 0.
                            If IsNumeric(Trim(Mid(Trim(Rs3.Fields(i).Value), 1, WCPos - 1))) Then
                                Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(i).Value), 1, WCPos - 1)))
                            End If
                            ' Only up to 8 characters after the slash are read, so anything longer
                            ' in the pack part is cut off before the numeric test.
                            If IsNumeric(Trim(Mid(Trim(Rs3.Fields(i).Value), WCPos + 1, 8))) Then
                                Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(i).Value), WCPos + 1, 8)))
                            End If
                        End If
                    Else
                        ' The codes listed here (ITMREC, QTY, QUP, QNTY, PACK, CST, NW, GW,
                        ' NOWPRC) send a column to the numeric branch below. Every other map code,
                        ' NBR included, takes this text branch.
                        If Rs5.Fields(i).Value <> "ITMREC" And Rs5.Fields(i).Value <> "QTY" And Rs5.Fields(i).Value <> "QUP" And Rs5.Fields(i).Value <> "QNTY" And Rs5.Fields(i).Value <> "PACK" And Rs5.Fields(i).Value <> "CST" And Rs5.Fields(i).Value <> "NW" And Rs5.Fields(i).Value <> "GW" And Rs5.Fields(i).Value <> "NOWPRC" Then
                            ' Column index i is paired with a fixed Rs5 field: 0 with FLDA, 1 with
                            ' FLDB, and so on up to 22 with FLDW. Columns past index 22 are never
                            ' copied, whatever FldQty is.
                            If i = 0 Then
                                ' A map entry of "NOX" means the column has no Rs1 target and is
                                ' skipped. The pre-filled default then stays in place.
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(0).Value) Then
                                        ' The value is cut to the target field's DefinedSize
                                        ' before trimming, so it cannot overflow the Rs1 column.
                                        ' With DefinedSize 10, "  ABCDEFGHIJKL" becomes Mid "
                                        ' ABCDEFGH", which trims to "ABCDEFGH".
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Trim(Mid(Rs3.Fields(0).Value, 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize))
                                    Else
                                        ' A null text cell is stored as an empty string, which
                                        ' matches the pre-fill.
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 1 Then
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = Trim(Mid(Rs3.Fields(1).Value, 1, Rs1.Fields(Rs5.Fields("FLDB").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = Trim(Mid(Rs3.Fields(2).Value, 1, Rs1.Fields(Rs5.Fields("FLDC").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = Trim(Mid(Rs3.Fields(3).Value, 1, Rs1.Fields(Rs5.Fields("FLDD").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = Trim(Mid(Rs3.Fields(4).Value, 1, Rs1.Fields(Rs5.Fields("FLDE").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = Trim(Mid(Rs3.Fields(5).Value, 1, Rs1.Fields(Rs5.Fields("FLDF").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = Trim(Mid(Rs3.Fields(6).Value, 1, Rs1.Fields(Rs5.Fields("FLDG").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = Trim(Mid(Rs3.Fields(7).Value, 1, Rs1.Fields(Rs5.Fields("FLDH").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = Trim(Mid(Rs3.Fields(8).Value, 1, Rs1.Fields(Rs5.Fields("FLDI").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = Trim(Mid(Rs3.Fields(9).Value, 1, Rs1.Fields(Rs5.Fields("FLDJ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 10 Then
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = Trim(Mid(Rs3.Fields(10).Value, 1, Rs1.Fields(Rs5.Fields("FLDK").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = Trim(Mid(Rs3.Fields(11).Value, 1, Rs1.Fields(Rs5.Fields("FLDL").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = Trim(Mid(Rs3.Fields(12).Value, 1, Rs1.Fields(Rs5.Fields("FLDM").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = Trim(Mid(Rs3.Fields(13).Value, 1, Rs1.Fields(Rs5.Fields("FLDN").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = Trim(Mid(Rs3.Fields(14).Value, 1, Rs1.Fields(Rs5.Fields("FLDO").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = Trim(Mid(Rs3.Fields(15).Value, 1, Rs1.Fields(Rs5.Fields("FLDP").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = Trim(Mid(Rs3.Fields(16).Value, 1, Rs1.Fields(Rs5.Fields("FLDQ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = Trim(Mid(Rs3.Fields(17).Value, 1, Rs1.Fields(Rs5.Fields("FLDR").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = Trim(Mid(Rs3.Fields(18).Value, 1, Rs1.Fields(Rs5.Fields("FLDS").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = Trim(Mid(Rs3.Fields(19).Value, 1, Rs1.Fields(Rs5.Fields("FLDT").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = ""
                                    End If
                                End If
                            End If
                            ' The same pattern repeats for each index: the column's FLDx entry
                            ' names the Rs1 field, NOX skips it, and null becomes "".
                            If i = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = Trim(Mid(Rs3.Fields(20).Value, 1, Rs1.Fields(Rs5.Fields("FLDU").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = ""
                                    End If
                                End If
                            End If
                            If i = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = Trim(Mid(Rs3.Fields(21).Value, 1, Rs1.Fields(Rs5.Fields("FLDV").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = ""
                                    End If
                                End If
                            End If
                            ' Index 22 (FLDW) is the last sheet column the text branch copies.
                            If i = 22 Then
                                If Rs5.Fields("FLDW").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(22).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = Trim(Mid(Rs3.Fields(22).Value, 1, Rs1.Fields(Rs5.Fields("FLDW").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = ""
                                    End If
                                End If
                            End If
                        Else
                            ' Numeric branch, using the same index-to-FLDx pairing and NOX rule as
                            ' the text branch.
                            If i = 0 Then
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    ' IsNumeric is False for null and for non-numeric text, so
                                    ' blank or textual cells in numeric columns store 0. For
                                    ' example, "3.5" stores 3.5 and "n/a" stores 0.
                                    If IsNumeric(Rs3.Fields(0).Value) Then
                                        ' CDbl converts the cell text or number into a Double
                                        ' before it is assigned to the Rs1 field.
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl(Rs3.Fields(0).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 1 Then
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = CDbl(Rs3.Fields(1).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = CDbl(Rs3.Fields(2).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = CDbl(Rs3.Fields(3).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = CDbl(Rs3.Fields(4).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = CDbl(Rs3.Fields(5).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = CDbl(Rs3.Fields(6).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = CDbl(Rs3.Fields(7).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = CDbl(Rs3.Fields(8).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = CDbl(Rs3.Fields(9).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 10 Then
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = CDbl(Rs3.Fields(10).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = CDbl(Rs3.Fields(11).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = CDbl(Rs3.Fields(12).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = CDbl(Rs3.Fields(13).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = CDbl(Rs3.Fields(14).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = CDbl(Rs3.Fields(15).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = CDbl(Rs3.Fields(16).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = CDbl(Rs3.Fields(17).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = CDbl(Rs3.Fields(18).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = CDbl(Rs3.Fields(19).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = CDbl(Rs3.Fields(20).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = 0
                                    End If
                                End If
                            End If
                            If i = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = CDbl(Rs3.Fields(21).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = 0
                                    End If
                                End If
                            End If
                            ' Index 22 (FLDW) is also the last column the numeric branch handles.
                            If i = 22 Then
                                If Rs5.Fields("FLDW").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(22).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = CDbl(Rs3.Fields(22).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i
                ' ITMREC is taken from Rs1's RecordCount at the moment of the update. It therefore
                ' follows how many rows Rs1 holds, not the sheet row number, and it overwrites any
                ' ITMREC value the map copied.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' Commits the new record before the next sheet row is read. Each transferred row
                ' is saved on its own.
                Rs1.Update()
            Else
                ' A row with no NBR value adds nothing to Rs1 and lengthens the current blank run.
                ALLBLANK = ALLBLANK + 1
            End If

            ' While fewer than 100 blank rows have come in a row, reading moves to the next row
            ' and the row counter advances.
            If ALLBLANK < 100 Then
                Rs3.MoveNext()
                EE = EE + 1
            Else

                ' After 100 consecutive blank rows, moving to the last record and then one past it
                ' sets EOF. The Do Until loop then ends without reading the remaining rows.
                Rs3.MoveLast()
                Rs3.MoveNext()
            End If

        Loop
        ' Resets the shared row counter once the sheet has been read.
        EE = 1
        ' The sheet connection is no longer needed. RsOp3 is set to "N" alongside the close, and
        ' the same is done for the Rs5 and Rs1 flags below.
        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"

        ' Rs5 and its connection are closed here. Nothing after this point reads the column map.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        ' Captures the target name from Text40 before the form is closed, for use in the final
        ' message.
        TempMfa = Trim(Text40.Text)
        ' Requery reloads Rs1 so that the second pass sees every record just added.
        Rs1.Requery()
        ' Setting Index to NBR makes the second pass visit records in NBR order rather than
        ' insertion order.
        Rs1.Index = "NBR"
        Rs1.MoveFirst()

        ' Second pass: each Rs1 record, not only the newly added ones, is cleaned and handed on
        ' once.
        Do While Rs1.EOF = False
            ' The caption reports the total record count and the current AbsolutePosition within
            ' Rs1.
            Text = "現正將轉入的工作表與系統做修正 !   共  " & Rs1.RecordCount & "  筆,  目前對到  " & Rs1.AbsolutePosition & "  筆 !!"
            ' Replaces any null left in the record, using the same rule as the pre-fill: "" for
            ' type 202 and 0 for every other type.
            For j As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(j).Value) Then
                    If Rs1.Fields(j).Type = 202 Then
                        Rs1.Fields(j).Value = ""
                    Else
                        Rs1.Fields(j).Value = 0
                    End If
                End If
            Next j
            ' Saves the null replacements before the record's keys are read and passed on.
            Rs1.Update()
            ' OURNBR, NBR and FCTYNBR of the current record go into the shared fields MON, MNBR
            ' and FNBR. They must be set before FaItemToAlldtaMfa is called, because the values
            ' travel through these fields and not as arguments.
            MON = Rs1.Fields("OURNBR").Value
            MNBR = Rs1.Fields("NBR").Value
            FNBR = Rs1.Fields("FCTYNBR").Value


            ' Called once per Rs1 record, in NBR order, with the values just stored in MON, MNBR
            ' and FNBR.
            FaItemToAlldtaMfa()
            ' Advances to the next record. The loop ends when EOF is reached after the last
            ' record.
            Rs1.MoveNext()
        Loop

        ' Reports completion and shows the target name captured from Text40.
        MsgBox(" 工廠的 EXCEL 工作表已經轉入   " & TempMfa & "   去了 !!!")
        ' Rs1 and Conn1 are closed only after every record has gone through FaItemToAlldtaMfa,
        ' since that call runs while Rs1 is still open and positioned.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"


        ' Closes this form and then shows EXPALL, so control passes to that form once the transfer
        ' is finished.
        Me.Close()
        EXPALL.Show()

    End Sub

End Class
