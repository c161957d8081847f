' Reads one worksheet of a customer Excel workbook row by row through ADO and appends the accepted
' rows to the Rs1 recordset. It then walks the stored Rs1 records again and passes each one to
' AllCsFaToItem. The current record of Rs5 acts as the column map. The value at each ordinal says
' how that sheet column is handled (NBR, DES1, DESP1, Q/C or a numeric keyword), and the fields
' FLDA to FLDW name the Rs1 column it is written to, with NOX meaning skip. Rs1, Rs5 and their
' connections must be open before the call, and FldQty must hold the number of sheet columns to
' scan.
Imports ADODB

Partial Public Class ExpExcelToAdo
    Inherits Form

    ''' <summary>
    ''' Works in three phases that must run in this order within one call. First it imports the
    ''' sheet rows into Rs1, then it closes the sheet and the map, then it revisits every Rs1
    ''' record. The phases pass data to each other through shared members such as Text40, Text41,
    ''' Text410, Text411, MON, MNBR and the RsOp flags, not through parameters.
    ''' </summary>
    Sub CsXlsToPiQt()
        ' Mdb3 keeps the chosen workbook path, and the connection string below is built from
        ' CHOFILE directly, so both refer to the same file.
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$" '與EXCEL 做連結
        ' Fresh connection and recordset objects are created on every call, so any Rs3 or Conn3
        ' left from an earlier run is replaced rather than reused.
        Conn3 = New Connection
        Rs3 = New Recordset


        ' An ExcelVer above 10 selects the ACE 12.0 provider with Excel 12.0 properties, which
        ' reads .xlsx workbooks; otherwise Jet 4.0 with Excel 8.0 is used for .xls. HDR=No makes
        ' the first sheet row ordinary data, so no row is lost as a header and columns can only be
        ' reached by ordinal, which is how every Rs3.Fields lookup below addresses them.
        If ExcelVer > 10 Then
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 12.0; HDR=No;"" ")
        Else
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0;HDR=No;""")
        End If

        ' The client-side cursor makes RecordCount and AbsolutePosition return real values, and
        ' both the empty-sheet test and the progress text depend on them.
        Rs3.CursorType = CursorTypeEnum.adOpenDynamic
        Rs3.LockType = LockTypeEnum.adLockOptimistic
        Rs3.CursorLocation = CursorLocationEnum.adUseClient
        Rs3.ActiveConnection = Conn3
        ' The trailing "$" after the sheet name is the form Jet and ACE use to address a whole
        ' worksheet as a table.
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        Rs3.Open()

        ' RsOp3 marks Rs3 as open; it goes back to N once the sheet recordset is closed after the
        ' import loop.
        RsOp3 = "Y"

        ' An empty sheet skips the whole import loop, and the method goes straight to closing the
        ' sheet and the map and revisiting Rs1.
        If Rs3.RecordCount > 0 Then

            ' ProPGM and ALLBLANK are set once, before the first row, and are not reset between
            ' rows here.
            ProPGM = "EXCELIN"
            ALLBLANK = 0
            Rs3.MoveFirst()
            ' Each pass of this loop handles one sheet row. The cursor only moves at the end of
            ' the pass, for rejected rows as well as accepted ones.
            While Not Rs3.EOF

                ' Text is the form's caption, so while the import runs it shows the sheet's total
                ' row count and the position of the row being handled.
                Text = "現正將 EXCEL 工作表轉入 !   共  " & Rs3.RecordCount & "  筆,  目前轉到  " & Rs3.AbsolutePosition & "  筆 !!"


                ' Each row starts as rejected. Only an NBR column that holds a non-blank value
                ' accepted by the check below turns it to Y.
                TfrOrNo = "N"
                ' NbrPosit and DesPosit receive the ordinals of the DES1 and DESP1 columns found
                ' in this row; both start at 0 for every row.
                Dim NbrPosit As Object = 0
                Dim DesPosit As Object = 0
                For I As Double = 0 To FldQty - 1


                    ' Only a column whose map value is NBR decides TfrOrNo. If several columns are
                    ' mapped as NBR, the last one scanned decides, unless a null one stops the
                    ' scan first.
                    If Rs5.Fields(I).Value = "NBR" Then

                        If Rs5.Fields(I).Value = "NBR" Then

                            ' A null NBR cell rejects the row and ends the scan at once. Any DES1
                            ' or DESP1 column to its right is therefore not read for this row.
                            If IsDBNull(Rs3.Fields(I).Value) Then
                                TfrOrNo = "N"
                                I = FldQty

                            Else
                                ' A cell of spaces only also rejects the row, but unlike a null
                                ' cell it lets the scan go on to the remaining columns.
                                If Not Trim(Rs3.Fields(I).Value) = "" Then
                                    WCStr = Rs3.Fields(I).Value
                                    ' The check reads the cell from WCStr and reports through
                                    ' DelOrNotAdd. NOTIN rejects the row; any other result accepts
                                    ' it.
                                    ChkOurnbrAscIICodeDeleteOrNotAdd()
                                    If DelOrNotAdd = "NOTIN" Then
                                        TfrOrNo = "N"
                                    Else
                                        TfrOrNo = "Y"
                                        ' MON keeps WCStr as it stands after the check has run.
                                        MON = WCStr

                                    End If
                                Else
                                    TfrOrNo = "N"
                                End If


                            End If
                        End If

                    End If


                    ' For the DES1 column the cell text goes into Text40, and Text41 is cleared so
                    ' a tail from an earlier row is not reused. ChrChk fills CCHI and CENG from
                    ' CHRTYPE. When their sum is over 30, the text is split into a head kept in
                    ' Text40 and a tail in Text41.
                    If Rs5.Fields(I).Value = "DES1" Then
                        NbrPosit = I
                        If Not IsDBNull(Rs3.Fields(NbrPosit).Value) Then
                            Text40.Text = Rs3.Fields(NbrPosit).Value
                            Text41.Text = ""
                            ' CHRTYPE receives the trimmed text, and the head and tail below are
                            ' cut from CHRTYPE, not from the untrimmed Text40.
                            ExpOdrToHistory.CHRTYPE = Trim(Text40.Text)
                            ExpOdrToHistory.ChrChk()
                            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                                ' The head length works out to 29 - CCHI/2 and the tail length to
                                ' CCHI + CENG - 29. For a 40-character text with CCHI 0 and CENG
                                ' 40, the head is the first 29 characters and the tail the last
                                ' 11.
                                Text40.Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - (ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 30) - 1))
                                Text41.Text = Trim(Strings.Right(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 30 + 1))
                            End If
                        Else
                            ' A null DES1 cell clears both boxes, so the DES1/DES2/DES3 rewrite
                            ' after saving is skipped for this row.
                            Text40.Text = "" : Text41.Text = ""
                        End If
                    End If


                    If Rs5.Fields(I).Value = "DESP1" Then
                        DesPosit = I
                        ' DESP1 is handled in the same way as DES1, using Text410 and Text411, and
                        ' its split point differs by one character.
                        If Not IsDBNull(Rs3.Fields(DesPosit).Value) Then
                            Text410.Text = Rs3.Fields(DesPosit).Value
                            Text411.Text = ""
                            ExpOdrToHistory.CHRTYPE = Trim(Text410.Text)
                            ExpOdrToHistory.ChrChk()
                            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                                ' The head length here works out to 30 - CCHI/2 and the tail to
                                ' CCHI + CENG - 30. The same 40-character text with CCHI 0 gives a
                                ' 30-character head and a 10-character tail.
                                Text410.Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - (ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 30)))
                                Text411.Text = Trim(Strings.Right(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 30))
                            End If
                        Else
                            Text410.Text = "" : Text411.Text = ""
                        End If
                    End If

                Next I

                ' Only accepted rows reach AddNew. Rejected rows add nothing, but the cursor still
                ' advances below.
                If TfrOrNo = "Y" Then


                    ALLBLANK = 0


                    ' AddNew opens a pending record that is filled field by field and first saved
                    ' by the Update after ITMREC and CSREC are set.
                    Rs1.AddNew()


                    ' Type 202 is ADO's adVarWChar, so every variable-length Unicode text field
                    ' starts as "" and every other field starts as 0. A column with no map entry,
                    ' a NOX entry or a value that will not parse keeps this preset.
                    For SYS As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(SYS).Type = 202 Then
                            Rs1.Fields(SYS).Value = ""
                        Else
                            Rs1.Fields(SYS).Value = 0
                        End If
                    Next SYS

                    ' This second pass over the same columns writes the values. The map value at
                    ' ordinal NI chooses the handling: Q/C is split into QNTY and PACK, the ten
                    ' numeric keywords are converted with CDbl, and every other keyword is copied
                    ' as text.
                    For NI As Double = 0 To FldQty - 1
                        If Rs5.Fields(NI).Value = "Q/C" Then
                            ' A null Q/C cell writes nothing, so QNTY and PACK keep the 0 from the
                            ' preset.
                            If Not IsDBNull(Rs3.Fields(NI).Value) Then
                                ' A Q/C cell is split at the first "/". The text before it goes to
                                ' QNTY. The text after it goes to PACK, up to the first "'" or, if
                                ' there is no "'" after the "/", at most 8 characters. For example, "24 / 6"
                                ' gives QNTY 24 and PACK 6, and "24/6'x" also gives PACK 6. A cell
                                ' with no "/" sets neither field, and a part that is not numeric
                                ' leaves the preset 0.
                                WCPos2 = InStr(1, Trim(Rs3.Fields(NI).Value), "'")
                                WCPos = InStr(1, Trim(Rs3.Fields(NI).Value), "/")
                                If Not WCPos = 0 Then
                                    If IsNumeric(Trim(Mid(Trim(Rs3.Fields(NI).Value), 1, WCPos - 1))) Then
                                        Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(NI).Value), 1, WCPos - 1)))
                                    End If
                                    If WCPos2 > WCPos Then
                                        If IsNumeric(Trim(Mid(Trim(Rs3.Fields(NI).Value), WCPos + 1, WCPos2 - WCPos - 1))) Then
                                            Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(NI).Value), WCPos + 1, WCPos2 - WCPos - 1)))
                                        End If
                                    Else
                                        If IsNumeric(Trim(Mid(Trim(Rs3.Fields(NI).Value), WCPos + 1, 8))) Then
                                            Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(NI).Value), WCPos + 1, 8)))
                                        End If
                                    End If
                                End If
                            End If


                        Else
                            ' These ten keywords take the numeric branch further down. Every other
                            ' keyword, including NBR, DES1 and DESP1, is copied as text.
                            If Rs5.Fields(NI).Value <> "CSREC" And Rs5.Fields(NI).Value <> "ITMREC" And Rs5.Fields(NI).Value <> "QTY" _
                                            And Rs5.Fields(NI).Value <> "QUP" And Rs5.Fields(NI).Value <> "QNTY" And Rs5.Fields(NI).Value <> "PACK" _
                                                          And Rs5.Fields(NI).Value <> "CST" And Rs5.Fields(NI).Value <> "NW" And Rs5.Fields(NI).Value <> "GW" _
                                                             And Rs5.Fields(NI).Value <> "NOWPRC" Then
                                ' In the text branch, ordinal NI picks the map field by letter: 0
                                ' uses FLDA, 1 uses FLDB, and so on up to 19 with FLDT. A text
                                ' column past ordinal 19 writes nothing, and a map value of NOX
                                ' leaves the preset "" in place.
                                If NI = 0 Then
                                    If Rs5.Fields("FLDA").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(0).Value) Then
                                            ' The value read from the map is used as the Rs1 field
                                            ' name, so it must name an existing Rs1 column. Mid
                                            ' cuts the cell to the field's DefinedSize: a
                                            ' 12-character cell going into a field of size 8
                                            ' stores its first 8 characters.
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Mid(Rs3.Fields(0).Value, 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize)
                                        Else
                                            ' A null cell is stored as "" rather than DBNull,
                                            ' which keeps text fields comparable with Trim later
                                            ' on.
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 1 Then
                                    If Rs5.Fields("FLDB").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(1).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = Mid(Rs3.Fields(1).Value, 1, Rs1.Fields(Rs5.Fields("FLDB").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 2 Then
                                    If Rs5.Fields("FLDC").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(2).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = Mid(Rs3.Fields(2).Value, 1, Rs1.Fields(Rs5.Fields("FLDC").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 3 Then
                                    If Rs5.Fields("FLDD").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(3).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = Mid(Rs3.Fields(3).Value, 1, Rs1.Fields(Rs5.Fields("FLDD").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 4 Then
                                    If Rs5.Fields("FLDE").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(4).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = Mid(Rs3.Fields(4).Value, 1, Rs1.Fields(Rs5.Fields("FLDE").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 5 Then
                                    If Rs5.Fields("FLDF").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(5).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = Mid(Rs3.Fields(5).Value, 1, Rs1.Fields(Rs5.Fields("FLDF").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 6 Then
                                    If Rs5.Fields("FLDG").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(6).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = Mid(Rs3.Fields(6).Value, 1, Rs1.Fields(Rs5.Fields("FLDG").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 7 Then
                                    If Rs5.Fields("FLDH").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(7).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = Mid(Rs3.Fields(7).Value, 1, Rs1.Fields(Rs5.Fields("FLDH").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 8 Then
                                    If Rs5.Fields("FLDI").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(8).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = Mid(Rs3.Fields(8).Value, 1, Rs1.Fields(Rs5.Fields("FLDI").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 9 Then
                                    If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(9).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = Mid(Rs3.Fields(9).Value, 1, Rs1.Fields(Rs5.Fields("FLDJ").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 10 Then
                                    If Rs5.Fields("FLDK").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(10).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = Mid(Rs3.Fields(10).Value, 1, Rs1.Fields(Rs5.Fields("FLDK").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 11 Then
                                    If Rs5.Fields("FLDL").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(11).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = Mid(Rs3.Fields(11).Value, 1, Rs1.Fields(Rs5.Fields("FLDL").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 12 Then
                                    If Rs5.Fields("FLDM").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(12).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = Mid(Rs3.Fields(12).Value, 1, Rs1.Fields(Rs5.Fields("FLDM").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 13 Then
                                    If Rs5.Fields("FLDN").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(13).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = Mid(Rs3.Fields(13).Value, 1, Rs1.Fields(Rs5.Fields("FLDN").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 14 Then
                                    If Rs5.Fields("FLDO").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(14).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = Mid(Rs3.Fields(14).Value, 1, Rs1.Fields(Rs5.Fields("FLDO").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 15 Then
                                    If Rs5.Fields("FLDP").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(15).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = Mid(Rs3.Fields(15).Value, 1, Rs1.Fields(Rs5.Fields("FLDP").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 16 Then
                                    If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(16).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = Mid(Rs3.Fields(16).Value, 1, Rs1.Fields(Rs5.Fields("FLDQ").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 17 Then
                                    If Rs5.Fields("FLDR").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(17).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = Mid(Rs3.Fields(17).Value, 1, Rs1.Fields(Rs5.Fields("FLDR").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 18 Then
                                    If Rs5.Fields("FLDS").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(18).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = Mid(Rs3.Fields(18).Value, 1, Rs1.Fields(Rs5.Fields("FLDS").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = ""
                                        End If
                                    End If
                                End If
                                If NI = 19 Then
                                    If Rs5.Fields("FLDT").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(19).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = Mid(Rs3.Fields(19).Value, 1, Rs1.Fields(Rs5.Fields("FLDT").Value).DefinedSize)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = ""
                                        End If
                                    End If
                                End If
                            Else
                                ' The numeric branch covers ordinals 0 to 22, FLDA to FLDW, which
                                ' is three more than the text branch. A cell that IsNumeric
                                ' accepts is stored through CDbl, so "12.5" gives 12.5. Text such
                                ' as "abc" gives 0.
                                If NI = 0 Then
                                    If Rs5.Fields("FLDA").Value <> "NOX" Then
                                        ' IsNumeric is false for a null cell, so an empty numeric
                                        ' column is stored as 0.
                                        If IsNumeric(Rs3.Fields(0).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl(Rs3.Fields(0).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 1 Then
                                    If Rs5.Fields("FLDB").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(1).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = CDbl(Rs3.Fields(1).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 2 Then
                                    If Rs5.Fields("FLDC").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(2).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = CDbl(Rs3.Fields(2).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 3 Then
                                    If Rs5.Fields("FLDD").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(3).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = CDbl(Rs3.Fields(3).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 4 Then
                                    If Rs5.Fields("FLDE").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(4).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = CDbl(Rs3.Fields(4).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 5 Then
                                    If Rs5.Fields("FLDF").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(5).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = CDbl(Rs3.Fields(5).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 6 Then
                                    If Rs5.Fields("FLDG").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(6).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = CDbl(Rs3.Fields(6).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 7 Then
                                    If Rs5.Fields("FLDH").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(7).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = CDbl(Rs3.Fields(7).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 8 Then
                                    If Rs5.Fields("FLDI").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(8).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = CDbl(Rs3.Fields(8).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 9 Then
                                    If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(9).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = CDbl(Rs3.Fields(9).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 10 Then
                                    If Rs5.Fields("FLDK").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(10).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = CDbl(Rs3.Fields(10).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 11 Then
                                    If Rs5.Fields("FLDL").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(11).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = CDbl(Rs3.Fields(11).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 12 Then
                                    If Rs5.Fields("FLDM").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(12).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = CDbl(Rs3.Fields(12).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 13 Then
                                    If Rs5.Fields("FLDN").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(13).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = CDbl(Rs3.Fields(13).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 14 Then
                                    If Rs5.Fields("FLDO").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(14).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = CDbl(Rs3.Fields(14).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 15 Then
                                    If Rs5.Fields("FLDP").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(15).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = CDbl(Rs3.Fields(15).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 16 Then
                                    If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(16).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = CDbl(Rs3.Fields(16).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 17 Then
                                    If Rs5.Fields("FLDR").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(17).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = CDbl(Rs3.Fields(17).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 18 Then
                                    If Rs5.Fields("FLDS").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(18).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = CDbl(Rs3.Fields(18).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 19 Then
                                    If Rs5.Fields("FLDT").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(19).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = CDbl(Rs3.Fields(19).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = 0
                                        End If
                                    End If
                                End If
                                ' Ordinals 20 to 22 exist only in this numeric branch. A text
                                ' keyword in these columns is never copied.
                                If NI = 20 Then
                                    If Rs5.Fields("FLDU").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(20).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDU").Value).Value = CDbl(Rs3.Fields(20).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDU").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 21 Then
                                    If Rs5.Fields("FLDV").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(21).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDV").Value).Value = CDbl(Rs3.Fields(21).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDV").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If NI = 22 Then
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
                    Next NI
                    ' ITMREC takes Rs1's record count plus one, and this number becomes the item
                    ' number of the imported row.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    ' A CSREC left at 0 by the sheet falls back to the item number just assigned.
                    If Rs1.Fields("CSREC").Value = 0 Then Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value

                    ' The first save writes the mapped values together with ITMREC and CSREC.
                    Rs1.Update()
                    ' After the save, any field that now reads as null is reset to "" for type 202
                    ' or to 0 for other types, then saved again. This ensures the Trim on OURNBR
                    ' and the comparison on PICST below see a string and a number.
                    For SYS As Integer = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(SYS).Value) Then
                            If Rs1.Fields(SYS).Type = 202 Then
                                Rs1.Fields(SYS).Value = ""
                            Else
                                Rs1.Fields(SYS).Value = 0
                            End If
                        End If
                    Next SYS
                    Rs1.Update()

                    ' A blank OURNBR takes the NBR value, so every imported record carries a key
                    ' in OURNBR.
                    If Trim(Rs1.Fields("OURNBR").Value) = "" Then
                        Rs1.Fields("OURNBR").Value = Rs1.Fields("NBR").Value
                    End If

                    ' A PICST still at 0 takes the CST value of the same record.
                    If Rs1.Fields("PICST").Value = 0 Then
                        Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value
                    End If
                    ' The description fields are only rewritten when DES1 produced a tail.
                    ' Otherwise DES1 keeps whatever the text branch stored. For an 80-character
                    ' text with CCHI 0, the head is 29 characters and the tail 51. DES2 gets the
                    ' first 30 characters of the tail and DES3 the next 21, and any tail
                    ' characters past 60 are dropped.
                    If Not Trim(Text41.Text) = "" Then
                        ' Only the short-tail case trims the value stored in DES2. The long case
                        ' stores the 30-character pieces as cut, including any spaces.
                        If Len(Text41.Text) > 30 Then
                            Rs1.Fields("DES1").Value = Trim(Text40.Text)
                            Rs1.Fields("DES2").Value = Mid(Text41.Text, 1, 30)
                            Rs1.Fields("DES3").Value = Mid(Text41.Text, 31, 30)
                        Else
                            Rs1.Fields("DES1").Value = Trim(Text40.Text)
                            Rs1.Fields("DES2").Value = Trim(Text41.Text)
                        End If
                    End If
                    ' This works like the DES block but on the DESP fields. An 80-character DESP1
                    ' text with CCHI 0 gives a 30-character head, and its 50-character tail fills
                    ' DESP2 with 30 characters and DESP3 with 20.
                    If Not Trim(Text411.Text) = "" Then
                        If Len(Text411.Text) > 30 Then
                            Rs1.Fields("DESP1").Value = Trim(Text410.Text)
                            Rs1.Fields("DESP2").Value = Mid(Text411.Text, 1, 30)
                            Rs1.Fields("DESP3").Value = Mid(Text411.Text, 31, 30)
                        Else
                            Rs1.Fields("DESP1").Value = Trim(Text410.Text)
                            Rs1.Fields("DESP2").Value = Trim(Text411.Text)
                        End If
                    End If

                    ' This saves the OURNBR, PICST and description changes before the ELLEVAN step
                    ' edits the record again.
                    Rs1.Update()
                    ' For ELLEVAN, a value in PINBR is moved to NCMNBR. It is copied and saved
                    ' first, then PINBR is blanked and saved again.
                    If CaseType = "ELLEVAN" Then
                        If Not Trim(Rs1.Fields("PINBR").Value) = "" Then
                            Rs1.Fields("NCMNBR").Value = Rs1.Fields("PINBR").Value

                            Rs1.Update()
                            Rs1.Fields("PINBR").Value = ""
                            Rs1.Update()
                        End If
                    End If
                    ' The four boxes are cleared after each accepted row. The description rewrite
                    ' tests Text41 and Text411, so a tail left in them would otherwise be written
                    ' into the next record whenever that row has no DES1 or DESP1 column.
                    Text40.Text = ""
                    Text41.Text = ""
                    Text410.Text = ""
                    Text411.Text = ""
                    ' ALLBLANK is raised by one for each accepted row, counting from the 0 set
                    ' just before AddNew.
                    ALLBLANK = ALLBLANK + 1
                End If
                ' While ALLBLANK is below 10 the cursor moves on one row. At 10 or more, MoveLast
                ' followed by MoveNext puts the cursor past the last row, so EOF ends the loop
                ' without reading the rest of the sheet.
                If ALLBLANK < 10 Then
                    Rs3.MoveNext()
                Else
                    Rs3.MoveLast()
                    Rs3.MoveNext()
                End If


            End While
        End If


        ' The sheet connection is closed and RsOp3 marks it closed before the stored records are
        ' revisited.
        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"

        ' The column map is closed here, so Rs5 cannot be read after this point in the call.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"


        ' MCSTM takes the trimmed content of Text80 before the revisit starts.
        MCSTM = Trim(Text80.Text)
        If PIQT = "CSXLSINPI" Then
        End If
        If PIQT = "CSXLSINQT" Then
        End If

        ' DD1 takes the value of Mdb1 before the revisit starts.
        DD1 = Mdb1

        ' Requery reloads Rs1 so the revisit works on the saved records. The ITMREC index is
        ' selected before the walk starts from the first record.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        ' Each pass handles one stored Rs1 record. The caption shows the record count and the
        ' current position.
        While Not Rs1.EOF
            Text = "現正將轉入的工作表與系統做修正 !   共  " & Rs1.RecordCount & "  筆, 目前對到  " & Rs1.AbsolutePosition & "  筆 !!"
            ' MON and MNBR are read before the OURNBR fix below. For a record whose OURNBR is
            ' blank, MON therefore stays blank while MNBR holds NBR when AllCsFaToItem runs.
            MON = Rs1.Fields("OURNBR").Value
            MNBR = Rs1.Fields("NBR").Value
            ' This applies the same blank-OURNBR rule as during the import, this time to every
            ' stored record, and saves the change at once.
            If Trim(MON) = "" Then
                Rs1.Fields("OURNBR").Value = MNBR
                Rs1.Update()
            End If
            ' AllCsFaToItem is called once for each Rs1 record, with Rs1 positioned on that record
            ' and MON and MNBR set for it.
            AllCsFaToItem()
            Rs1.MoveNext()
        End While
        ' Rs1 and its connection are closed once every record has been visited, and RsOp1 marks
        ' them as closed.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"

        ' The closing message names PINO as the place the sheet was loaded into. It also tells the
        ' user that a new P/I or QT must still be created to bring these records in.
        MsgBox(" 客戶的 EXCEL 工作表已經轉入   " & PINO & "   去了 !   但尚未列入記錄檔, 請在 P/I 或 QT 系統中以添加一張新的 P/I 或 QT 將各種所需的條件輸入, 就會將這張 P/I 或 QT 調出來了 !!")

        ' The import form closes itself and then shows EXPALL.
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
