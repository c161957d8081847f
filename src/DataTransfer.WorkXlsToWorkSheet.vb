' Copies rows of an Excel worksheet into the open recordset Rs1, using a mapping row held in Rs5
' to decide, per sheet column, which target field receives the value and whether it is stored as
' text or as a number. The sheet is read through Jet with no header row, its first row is skipped,
' and a later row is copied only when a column tagged NBR holds text. A column tagged Q/C is split
' at its slash into the QNTY and PACK fields. Rs1, Rs5, their connections, FldQty, CHOFILE and
' WkSheet are shared state that must be prepared before the call. When done, this method closes
' all three recordsets, closes the form and shows EXPALL.
Imports PELNEREX.QuareTecMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.Encryption
Imports PELNEREX.DataTransfer
Imports PELNEREX.Form1
Imports PELNEREX.EXPALL
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Preconditions: Rs5 must sit on a row that has fields FLDA through FLDW naming Rs1 columns
    ''' (or holding NOX), its first FldQty fields must hold the column tags, and Rs1 must be open
    ''' for AddNew and Update. FldQty must not exceed the field count of Rs3 or of Rs5, because both
    ''' are indexed by XX up to FldQty - 1.
    ''' </summary>
    Public Sub WorkXlsToWorkSheet()
        ' Keeps the chosen workbook path in shared state next to the other recordset-3 variables.
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$"
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        ' Jet 4.0 with Excel 8.0 reads .xls workbooks. HDR=No makes the provider return the first
        ' row as data instead of using it for column names, so fields are reached by position
        ' throughout.
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0;HDR=No;""")
        Rs3.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
        Rs3.LockType = ADODB.LockTypeEnum.adLockOptimistic
        ' A client-side cursor lets RecordCount report the real row count, and it allows MoveLast,
        ' which the loop below uses to end early.
        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs3.ActiveConnection = Conn3
        ' Appending "$" to the sheet name inside brackets selects the whole worksheet as a table.
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        Rs3.Open()
        ' RsOp3 marks recordset 3 as open. It is set back to "N" once the sheet is closed at the
        ' end.
        RsOp3 = "Y"
        '-----------
        BB = Rs3.RecordCount
        ' ALLBLANK counts consecutive rows that have no NBR value. It is reset whenever a row is
        ' transferred.
        ALLBLANK = 0
        ' The sheet must return at least one row, because MoveFirst on an empty recordset raises
        ' an error. The MoveNext that follows skips the sheet's first row, so copying starts from
        ' the second row.
        Rs3.MoveFirst()
        Rs3.MoveNext()
        ' EE is the row number shown in the caption. It starts at 1 on the sheet's second row and
        ' grows only while rows are stepped through normally.
        EE = 1
        Do While (Not (Rs3.EOF))
            ' Sets the form's own caption on each pass as a progress display with the total, the
            ' current count and the current run of blank rows. The values shown are those from
            ' before this row is processed.
            Text = "現正將 EXCEL 工作表轉入 !   共  " & BB & "  筆,  目前轉到  " & EE & "  筆 !!  原廠號空白:  " & ALLBLANK
            ' TfrOrNo decides whether the row is copied. It becomes "Y" when any column whose Rs5
            ' tag is NBR holds non-blank text. With FldQty at 0 or no NBR tag, no row is ever
            ' copied and the loop ends after 100 rows or at the sheet's end.
            TfrOrNo = "N"
            For XX = 0 To FldQty - 1
                If Rs5.Fields(XX).Value = "NBR" Then
                    ' IsDBNull is tested first with AndAlso, so Trim is never applied to a
                    ' database null. A cell holding only spaces counts as blank.
                    If Not IsDBNull(Rs3.Fields(XX).Value) AndAlso Trim(Rs3.Fields(XX).Value) <> "" Then TfrOrNo = "Y"
                End If
            Next
            If TfrOrNo = "Y" Then
                ' A copied row resets the blank run, so only 100 blank rows in a row end the
                ' import. Scattered blank rows are skipped and count only toward the current run.
                ALLBLANK = 0
                ' A new record is started in Rs1, and every field first gets a default so unmapped
                ' fields are not left null: adVarWChar fields get an empty string and all other
                ' types get 0.
                Rs1.AddNew()
                For X = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(X).Value = ""
                    Else
                        Rs1.Fields(X).Value = 0
                    End If
                Next
                '-------數量與包裝扣除
                For XX = 0 To FldQty - 1
                    If Rs5.Fields(XX).Value = "Q/C" Then
                        ' WCPos is the position of the first slash in the trimmed cell, or 0 when
                        ' the cell is null or has no slash. In the 0 case QNTY and PACK keep the 0
                        ' set above. Q/C columns ignore the FLDA..FLDW mapping.
                        If IsDBNull(Rs3.Fields(XX).Value) Then WCPos = 0 Else WCPos = InStr(1, Trim(Rs3.Fields(XX).Value), "/")
                        If WCPos <> 0 Then
                            ' Worked example: for "120 / 24", WCPos is 5 and the text before it is
                            ' "120 ", which trims to "120", so QNTY becomes 120. A cell that
                            ' starts with "/" gives an empty left part, which IsNumeric rejects,
                            ' leaving QNTY at 0.
                            If IsNumeric(Trim(Mid(Trim(Rs3.Fields(XX).Value), 1, WCPos - 1))) Then Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(XX).Value), 1, WCPos - 1)))
                            ' The part after the slash is limited to 8 characters before trimming.
                            ' For "120 / 24", Mid from position 6 gives " 24", so PACK becomes 24;
                            ' for "5/123456789" only "12345678" is tested. A non-numeric part
                            ' leaves PACK at 0.
                            If IsNumeric(Trim(Mid(Trim(Rs3.Fields(XX).Value), WCPos + 1, 8))) Then Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(XX).Value), WCPos + 1, 8)))
                        End If
                    Else
                        '-------數量與包裝扣除
                        If Rs5.Fields(XX).Value <> "ITMREC" And Rs5.Fields(XX).Value <> "QTY" And Rs5.Fields(XX).Value <> "QUP" And Rs5.Fields(XX).Value <> "QNTY" And Rs5.Fields(XX).Value <> "PACK" And Rs5.Fields(XX).Value <> "CST" And Rs5.Fields(XX).Value <> "NW" And Rs5.Fields(XX).Value <> "GW" And Rs5.Fields(XX).Value <> "NOWPRC" Then
                            '-------
                            If XX = 0 Then
                                ' The string "NOX" in a FLDx entry means the sheet column is not
                                ' imported. Otherwise the cell is cut to the target field's
                                ' DefinedSize with Mid before trimming: a 30-character cell going
                                ' into a 20-character field keeps its first 20 characters, and
                                ' spaces at either end of those are then removed. A null cell
                                ' gives an empty string.
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(0).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Trim(Mid(Rs3.Fields(0).Value, 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 1 Then
                                ' Same handling as column 0, applied to sheet column 1 and the Rs1
                                ' field named by FLDB. The blocks that follow repeat it for
                                ' columns 2 to 22 with FLDC through FLDW.
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = Trim(Mid(Rs3.Fields(1).Value, 1, Rs1.Fields(Rs5.Fields("FLDB").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = Trim(Mid(Rs3.Fields(2).Value, 1, Rs1.Fields(Rs5.Fields("FLDC").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = Trim(Mid(Rs3.Fields(3).Value, 1, Rs1.Fields(Rs5.Fields("FLDD").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = Trim(Mid(Rs3.Fields(4).Value, 1, Rs1.Fields(Rs5.Fields("FLDE").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = Trim(Mid(Rs3.Fields(5).Value, 1, Rs1.Fields(Rs5.Fields("FLDF").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = Trim(Mid(Rs3.Fields(6).Value, 1, Rs1.Fields(Rs5.Fields("FLDG").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = Trim(Mid(Rs3.Fields(7).Value, 1, Rs1.Fields(Rs5.Fields("FLDH").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = Trim(Mid(Rs3.Fields(8).Value, 1, Rs1.Fields(Rs5.Fields("FLDI").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = Trim(Mid(Rs3.Fields(9).Value, 1, Rs1.Fields(Rs5.Fields("FLDJ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 10 Then
                                ' Sheet column 10 pairs with FLDK, keeping the sequence in which
                                ' column n uses the entry ending in the (n+1)th letter.
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = Trim(Mid(Rs3.Fields(10).Value, 1, Rs1.Fields(Rs5.Fields("FLDK").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = Trim(Mid(Rs3.Fields(11).Value, 1, Rs1.Fields(Rs5.Fields("FLDL").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = Trim(Mid(Rs3.Fields(12).Value, 1, Rs1.Fields(Rs5.Fields("FLDM").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = Trim(Mid(Rs3.Fields(13).Value, 1, Rs1.Fields(Rs5.Fields("FLDN").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = Trim(Mid(Rs3.Fields(14).Value, 1, Rs1.Fields(Rs5.Fields("FLDO").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = Trim(Mid(Rs3.Fields(15).Value, 1, Rs1.Fields(Rs5.Fields("FLDP").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = Trim(Mid(Rs3.Fields(16).Value, 1, Rs1.Fields(Rs5.Fields("FLDQ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = Trim(Mid(Rs3.Fields(17).Value, 1, Rs1.Fields(Rs5.Fields("FLDR").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = Trim(Mid(Rs3.Fields(18).Value, 1, Rs1.Fields(Rs5.Fields("FLDS").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = Trim(Mid(Rs3.Fields(19).Value, 1, Rs1.Fields(Rs5.Fields("FLDT").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = Trim(Mid(Rs3.Fields(20).Value, 1, Rs1.Fields(Rs5.Fields("FLDU").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = Trim(Mid(Rs3.Fields(21).Value, 1, Rs1.Fields(Rs5.Fields("FLDV").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = ""
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 22 Then
                                ' Column 22 with FLDW is the last mapped position. For any XX
                                ' above 22, nothing is written in this text branch, so wider
                                ' sheets contribute only through their NBR and Q/C tags.
                                If Rs5.Fields("FLDW").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(22).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = Trim(Mid(Rs3.Fields(22).Value, 1, Rs1.Fields(Rs5.Fields("FLDW").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = ""
                                    End If
                                End If
                            End If
                        Else
                            '-----
                            If XX = 0 Then
                                ' Numeric branch for column 0. IsNumeric accepts text such as "
                                ' 12.5" and rejects null and empty cells, which then store 0. A
                                ' cell holding 12.5 is stored through CDbl as 12.5.
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(0).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl(Rs3.Fields(0).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 1 Then
                                ' Same numeric handling for column 1 with FLDB. The blocks that
                                ' follow repeat it through column 22 with FLDW.
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = CDbl(Rs3.Fields(1).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = CDbl(Rs3.Fields(2).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = CDbl(Rs3.Fields(3).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = CDbl(Rs3.Fields(4).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = CDbl(Rs3.Fields(5).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = CDbl(Rs3.Fields(6).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = CDbl(Rs3.Fields(7).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = CDbl(Rs3.Fields(8).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = CDbl(Rs3.Fields(9).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 10 Then
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = CDbl(Rs3.Fields(10).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = CDbl(Rs3.Fields(11).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = CDbl(Rs3.Fields(12).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = CDbl(Rs3.Fields(13).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = CDbl(Rs3.Fields(14).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = CDbl(Rs3.Fields(15).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = CDbl(Rs3.Fields(16).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = CDbl(Rs3.Fields(17).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = CDbl(Rs3.Fields(18).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = CDbl(Rs3.Fields(19).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = CDbl(Rs3.Fields(20).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = CDbl(Rs3.Fields(21).Value)
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = 0
                                    End If
                                End If
                            End If
                            '-----
                            If XX = 22 Then
                                ' As in the text branch, column 22 is the last position with a
                                ' numeric mapping.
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
                Next
                ' ITMREC is set from Rs1.RecordCount after AddNew. It therefore replaces any value
                ' a sheet column mapped there, and each added row is numbered from the recordset's
                ' count at that moment.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' Update saves the new row to Rs1 before the next sheet row is read. An error
                ' raised here is not handled in this method, so the closing steps below would not
                ' run.
                Rs1.Update()
            Else
                ' A row with no NBR value is not copied, but it extends the run of blank rows.
                ALLBLANK = ALLBLANK + 1
            End If
            ' Once the run reaches 100 consecutive blank rows, the import ends: MoveLast then
            ' MoveNext puts Rs3 at EOF, so the Do While exits. For example, 40 data rows followed
            ' by 150 blank rows stop on the 100th blank row, and EE is not advanced for that last
            ' row.
            If ALLBLANK < 100 Then
                Rs3.MoveNext()
                EE = EE + 1
            Else
                Rs3.MoveLast()
                Rs3.MoveNext()
            End If
        Loop
        ' Resets the shared row counter so it starts from 1 on the next use.
        EE = 1
        ' The sheet and its connection are closed first, and RsOp3 is marked "N" so other code
        ' sees recordset 3 as closed.
        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"
        '-----------
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        ' The message names TempMfa as the destination. It is shown before Rs1 is closed, and the
        ' method waits here until the user dismisses it.
        MsgBox(" 工廠的 EXCEL 工作表已經轉入   " & TempMfa & "   去了 !!!")
        ' Rs1 is closed only after the message box. The form then closes itself and EXPALL is
        ' shown, so control passes to that form whether or not any rows were copied.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Close()
        My.Forms.EXPALL.Show()
    End Sub
End Class
