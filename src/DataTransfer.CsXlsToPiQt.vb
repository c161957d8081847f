' Imports one worksheet of a user-chosen Excel workbook into the already open recordset Rs1. Each
' sheet row becomes one new record, but only when a column mapped to NBR has a non-blank value. A
' mapping row in Rs5 names the Rs1 column that each sheet column feeds. That mapping also decides
' whether a cell is copied as text, converted to a number, or split into quantity and pack.
' Reading stops at the end of the sheet or after ten blank rows in a row; Rs1 is then requeried
' and walked again to fill blank OURNBR values and call AllCsFaToItem on each record. Callers must
' already have set or opened Rs1, Conn1, Rs5, Conn5, CHOFILE, WkSheet, ExcelVer and FldQty, since
' this routine uses them but never sets them.
Imports ADODB
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After it finishes, Rs1, Rs5 and both of their connections are closed, and this form is
    ''' replaced by EXPALL, so nothing here can run twice without the caller reopening them.
    ''' </summary>
    Sub CsXlsToPiQt()
        ' Used as the sheet column index and also as the positional index into Rs5's fields, so
        ' sheet column n is paired with Rs5 field n.
        Dim FLDdd As Double
        Dim MXX As Integer
        Dim I As Integer
        Mdb3 = CHOFILE  ' 檔案名稱可以自定,
        SqlString3 = WkSheet & "$"  ' 表單名稱不可以自定, 現在跑到第 I 個表單
        ' New ADO objects are created on each call, so no sheet state carries over between
        ' imports.
        Conn3 = New Connection
        Rs3 = New Recordset
        'Connection String to Connect to the Excel Sheet
        If ExcelVer > 10 Then ' 2007 版以上
            ' HDR=No makes the provider treat the first sheet row as data and name columns by
            ' position, which is why every cell below is read through .Fields(index).
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 12.0; HDR=No;"" ")
        Else ' 2007 版以下
            ' For ExcelVer of 10 or less, the older Jet provider reads the workbook in Excel 8.0
            ' format.
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0;HDR=No;""")
        End If
        With Rs3
            .CursorType = CursorTypeEnum.adOpenDynamic
            .LockType = LockTypeEnum.adLockOptimistic
            ' A client-side cursor supplies the RecordCount and AbsolutePosition values shown in
            ' the progress caption.
            .CursorLocation = CursorLocationEnum.adUseClient
            .ActiveConnection = Conn3
            ' A worksheet is addressed as a table by its name followed by "$" inside brackets.
            .Source = "SELECT * FROM [" & WkSheet & "$]"
            .Open()
            ' RsOp3 flags the sheet recordset as open; it is set back to "N" once the recordset is
            ' closed.
            RsOp3 = "Y"
            ' ALLBLANK counts consecutive rows without an NBR value; it is reset here and again on
            ' every row that gets imported.
            ALLBLANK = 0
            .MoveFirst()
            Do While Not .EOF
                ' Updates the form caption as a progress indicator on each row, including rows
                ' that are skipped.
                Text = "現正將 EXCEL 工作表轉入 !   共  " & .RecordCount & "  筆,  目前轉到  " & .AbsolutePosition & "  筆 !!"
                ' TfrOrNo decides whether the current row is imported; it starts at "N" for every
                ' row.
                TfrOrNo = "N"
                ' Only the first FldQty columns are checked. Any column mapped to "NBR" whose
                ' value is non-null and non-blank after trimming qualifies the row, so when
                ' several columns map to NBR, one filled cell is enough.
                For FLDdd = 0 To FldQty - 1 ' 先測一筆有無資料
                    If Rs5.Fields(FLDdd).Value = "NBR" Then
                        If Not IsDBNull(.Fields(FLDdd).Value) AndAlso Trim(.Fields(FLDdd).Value) <> "" Then
                            TfrOrNo = "Y"
                        End If
                    End If
                Next FLDdd ' 先測一筆有無資料
                If TfrOrNo = "Y" Then ' 只要 NBR 欄位有資料就算一筆
                    ALLBLANK = 0
                    ' AddNew starts a pending Rs1 record, which is committed only by the Update
                    ' further down.
                    Rs1.AddNew()
                    ' Every field is pre-filled first, so target columns that no sheet column maps
                    ' to are saved as "" or 0 rather than left null.
                    For MXX = 0 To Rs1.Fields.Count - 1
                        ' Type 202 is ADO's adVarWChar, the variable-length Unicode string type.
                        If Rs1.Fields(MXX).Type = 202 Then ' 為字串時須先將欄位填入 "" 否則原 VB6 是用這
                            Rs1.Fields(MXX).Value = ""
                        Else ' 不是字串須先將欄位填入 0 否則原 VB6 會自動將不是字串欄未填值的填成 0 
                            Rs1.Fields(MXX).Value = 0
                        End If
                    Next MXX
                    ' Second pass over the same columns; each cell is routed by the name its Rs5
                    ' field holds.
                    For FLDdd = 0 To FldQty - 1 ' 先測一筆有無資料
                        ' A Q/C cell carries quantity and pack together as "qty/pack", optionally
                        ' followed by an apostrophe and more text; nothing from it is copied as
                        ' text.
                        If Rs5.Fields(FLDdd).Value = "Q/C" Then
                            If Not IsDBNull(.Fields(FLDdd).Value) Then
                                ' Both positions are taken on the trimmed text, and InStr returns
                                ' 0 when the character is absent; WCPos2 is the first apostrophe
                                ' and WCPos the first slash.
                                WCPos2 = InStr(1, Trim(.Fields(FLDdd).Value), "'")
                                WCPos = InStr(1, Trim(.Fields(FLDdd).Value), "/")
                                ' Without a slash nothing is extracted, so QNTY and PACK keep
                                ' their prefilled 0 or any value another mapped column already
                                ' gave them.
                                If WCPos <> 0 Then
                                    ' Example: for "120/24'CTN", WCPos is 4, so the text before
                                    ' the slash is "120" and QNTY becomes 120. Non-numeric text
                                    ' leaves QNTY unchanged.
                                    If IsNumeric(Trim(Mid(Trim(.Fields(FLDdd).Value), 1, WCPos - 1))) Then
                                        Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(.Fields(FLDdd).Value), 1, WCPos - 1)))
                                    End If
                                    ' Takes this branch only when an apostrophe comes after the
                                    ' slash; PACK is then the text between them. For "120/24'CTN",
                                    ' WCPos2 is 7, so Mid from position 5 for 7-4-1=2 characters
                                    ' gives "24".
                                    If WCPos2 > WCPos Then
                                        If IsNumeric(Trim(Mid(Trim(.Fields(FLDdd).Value), WCPos + 1, WCPos2 - WCPos - 1))) Then
                                            Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(.Fields(FLDdd).Value), WCPos + 1, WCPos2 - WCPos - 1)))
                                        End If
                                    Else
                                        ' With no apostrophe after the slash, up to eight
                                        ' characters after it are tried. "120/24" gives "24" and
                                        ' PACK becomes 24, while "120/24 CTN" gives "24 CTN",
                                        ' which is not numeric, so PACK stays as it was.
                                        If IsNumeric(Trim(Mid(Trim(.Fields(FLDdd).Value), WCPos + 1, 8))) Then
                                            Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(.Fields(FLDdd).Value), WCPos + 1, 8)))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' The names listed here are numeric targets and go to the Else branch
                            ' for conversion; a cell mapped to any other name is copied as text.
                            If Rs5.Fields(FLDdd).Value <> "CSREC" And Rs5.Fields(FLDdd).Value <> "ITMREC" And Rs5.Fields(FLDdd).Value <> "QTY" And Rs5.Fields(FLDdd).Value <> "QUP" And Rs5.Fields(FLDdd).Value <> "QNTY" And Rs5.Fields(FLDdd).Value <> "PACK" And Rs5.Fields(FLDdd).Value <> "CST" And Rs5.Fields(FLDdd).Value <> "NW" And Rs5.Fields(FLDdd).Value <> "GW" And Rs5.Fields(FLDdd).Value <> "NOWPRC" Then
                                ' Each column index has its own mapping field, FLDA for index 0
                                ' through FLDT for index 19, holding the name of the Rs1 target
                                ' column; "NOX" means that column is not imported. This text
                                ' branch covers only indices 0 to 19.
                                If FLDdd = 0 Then
                                    ' Mid cuts the cell to the target column's DefinedSize. A
                                    ' 12-character cell going into a field of size 10 keeps its
                                    ' first 10 characters, and a null cell is skipped so the
                                    ' prefilled "" remains.
                                    If Rs5.Fields("FLDA").Value <> "NOX" AndAlso Not IsDBNull(.Fields(0).Value) Then Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Mid(.Fields(0).Value, 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize)
                                End If
                                If FLDdd = 1 Then
                                    If Rs5.Fields("FLDB").Value <> "NOX" AndAlso Not IsDBNull(.Fields(1).Value) Then Rs1.Fields(Rs5.Fields("FLDB").Value).Value = Mid(.Fields(1).Value, 1, Rs1.Fields(Rs5.Fields("FLDB").Value).DefinedSize)
                                End If
                                If FLDdd = 2 Then
                                    If Rs5.Fields("FLDC").Value <> "NOX" AndAlso Not IsDBNull(.Fields(2).Value) Then Rs1.Fields(Rs5.Fields("FLDC").Value).Value = Mid(.Fields(2).Value, 1, Rs1.Fields(Rs5.Fields("FLDC").Value).DefinedSize)
                                End If
                                If FLDdd = 3 Then
                                    If Rs5.Fields("FLDD").Value <> "NOX" AndAlso Not IsDBNull(.Fields(3).Value) Then Rs1.Fields(Rs5.Fields("FLDD").Value).Value = Mid(.Fields(3).Value, 1, Rs1.Fields(Rs5.Fields("FLDD").Value).DefinedSize)
                                End If
                                If FLDdd = 4 Then
                                    If Rs5.Fields("FLDE").Value <> "NOX" AndAlso Not IsDBNull(.Fields(4).Value) Then Rs1.Fields(Rs5.Fields("FLDE").Value).Value = Mid(.Fields(4).Value, 1, Rs1.Fields(Rs5.Fields("FLDE").Value).DefinedSize)
                                End If
                                If FLDdd = 5 Then
                                    If Rs5.Fields("FLDF").Value <> "NOX" AndAlso Not IsDBNull(.Fields(5).Value) Then Rs1.Fields(Rs5.Fields("FLDF").Value).Value = Mid(.Fields(5).Value, 1, Rs1.Fields(Rs5.Fields("FLDF").Value).DefinedSize)
                                End If
                                If FLDdd = 6 Then
                                    If Rs5.Fields("FLDG").Value <> "NOX" AndAlso Not IsDBNull(.Fields(6).Value) Then Rs1.Fields(Rs5.Fields("FLDG").Value).Value = Mid(.Fields(6).Value, 1, Rs1.Fields(Rs5.Fields("FLDG").Value).DefinedSize)
                                End If
                                If FLDdd = 7 Then
                                    If Rs5.Fields("FLDH").Value <> "NOX" AndAlso Not IsDBNull(.Fields(7).Value) Then Rs1.Fields(Rs5.Fields("FLDH").Value).Value = Mid(.Fields(7).Value, 1, Rs1.Fields(Rs5.Fields("FLDH").Value).DefinedSize)
                                End If
                                If FLDdd = 8 Then
                                    If Rs5.Fields("FLDI").Value <> "NOX" AndAlso Not IsDBNull(.Fields(8).Value) Then Rs1.Fields(Rs5.Fields("FLDI").Value).Value = Mid(.Fields(8).Value, 1, Rs1.Fields(Rs5.Fields("FLDI").Value).DefinedSize)
                                End If
                                If FLDdd = 9 Then
                                    If Rs5.Fields("FLDJ").Value <> "NOX" AndAlso Not IsDBNull(.Fields(9).Value) Then Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = Mid(.Fields(9).Value, 1, Rs1.Fields(Rs5.Fields("FLDJ").Value).DefinedSize)
                                End If
                                If FLDdd = 10 Then
                                    If Rs5.Fields("FLDK").Value <> "NOX" AndAlso Not IsDBNull(.Fields(10).Value) Then Rs1.Fields(Rs5.Fields("FLDK").Value).Value = Mid(.Fields(10).Value, 1, Rs1.Fields(Rs5.Fields("FLDK").Value).DefinedSize)
                                End If
                                If FLDdd = 11 Then
                                    If Rs5.Fields("FLDL").Value <> "NOX" AndAlso Not IsDBNull(.Fields(11).Value) Then Rs1.Fields(Rs5.Fields("FLDL").Value).Value = Mid(.Fields(11).Value, 1, Rs1.Fields(Rs5.Fields("FLDL").Value).DefinedSize)
                                End If
                                If FLDdd = 12 Then
                                    If Rs5.Fields("FLDM").Value <> "NOX" AndAlso Not IsDBNull(.Fields(12).Value) Then Rs1.Fields(Rs5.Fields("FLDM").Value).Value = Mid(.Fields(12).Value, 1, Rs1.Fields(Rs5.Fields("FLDM").Value).DefinedSize)
                                End If
                                If FLDdd = 13 Then
                                    If Rs5.Fields("FLDN").Value <> "NOX" AndAlso Not IsDBNull(.Fields(13).Value) Then Rs1.Fields(Rs5.Fields("FLDN").Value).Value = Mid(.Fields(13).Value, 1, Rs1.Fields(Rs5.Fields("FLDN").Value).DefinedSize)
                                End If
                                If FLDdd = 14 Then
                                    If Rs5.Fields("FLDO").Value <> "NOX" AndAlso Not IsDBNull(.Fields(14).Value) Then Rs1.Fields(Rs5.Fields("FLDO").Value).Value = Mid(.Fields(14).Value, 1, Rs1.Fields(Rs5.Fields("FLDO").Value).DefinedSize)
                                End If
                                If FLDdd = 15 Then
                                    If Rs5.Fields("FLDP").Value <> "NOX" AndAlso Not IsDBNull(.Fields(15).Value) Then Rs1.Fields(Rs5.Fields("FLDP").Value).Value = Mid(.Fields(15).Value, 1, Rs1.Fields(Rs5.Fields("FLDP").Value).DefinedSize)
                                End If
                                If FLDdd = 16 Then
                                    If Rs5.Fields("FLDQ").Value <> "NOX" AndAlso Not IsDBNull(.Fields(16).Value) Then Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = Mid(.Fields(16).Value, 1, Rs1.Fields(Rs5.Fields("FLDQ").Value).DefinedSize)
                                End If
                                If FLDdd = 17 Then
                                    If Rs5.Fields("FLDR").Value <> "NOX" AndAlso Not IsDBNull(.Fields(17).Value) Then Rs1.Fields(Rs5.Fields("FLDR").Value).Value = Mid(.Fields(17).Value, 1, Rs1.Fields(Rs5.Fields("FLDR").Value).DefinedSize)
                                End If
                                If FLDdd = 18 Then
                                    If Rs5.Fields("FLDS").Value <> "NOX" AndAlso Not IsDBNull(.Fields(18).Value) Then Rs1.Fields(Rs5.Fields("FLDS").Value).Value = Mid(.Fields(18).Value, 1, Rs1.Fields(Rs5.Fields("FLDS").Value).DefinedSize)
                                End If
                                If FLDdd = 19 Then
                                    If Rs5.Fields("FLDT").Value <> "NOX" AndAlso Not IsDBNull(.Fields(19).Value) Then Rs1.Fields(Rs5.Fields("FLDT").Value).Value = Mid(.Fields(19).Value, 1, Rs1.Fields(Rs5.Fields("FLDT").Value).DefinedSize)
                                End If
                            Else
                                ' The numeric branch uses the same per-index mapping but reaches
                                ' index 22 through FLDW.
                                If FLDdd = 0 Then
                                    If Rs5.Fields("FLDA").Value <> "NOX" Then
                                        ' A cell that IsNumeric accepts is stored as a Double, and
                                        ' anything it rejects writes 0. For example, "12.5" stores
                                        ' 12.5 and "N/A" stores 0, overwriting any value an
                                        ' earlier column set on the same target.
                                        If IsNumeric(Rs3.Fields(0).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl(Rs3.Fields(0).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 1 Then
                                    If Rs5.Fields("FLDB").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(1).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = CDbl(Rs3.Fields(1).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDB").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 2 Then
                                    If Rs5.Fields("FLDC").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(2).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = CDbl(Rs3.Fields(2).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDC").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 3 Then
                                    If Rs5.Fields("FLDD").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(3).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = CDbl(Rs3.Fields(3).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDD").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 4 Then
                                    If Rs5.Fields("FLDE").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(4).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = CDbl(Rs3.Fields(4).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDE").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 5 Then
                                    If Rs5.Fields("FLDF").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(5).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = CDbl(Rs3.Fields(5).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDF").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 6 Then
                                    If Rs5.Fields("FLDG").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(6).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = CDbl(Rs3.Fields(6).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDG").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 7 Then
                                    If Rs5.Fields("FLDH").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(7).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = CDbl(Rs3.Fields(7).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDH").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 8 Then
                                    If Rs5.Fields("FLDI").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(8).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = CDbl(Rs3.Fields(8).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDI").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 9 Then
                                    If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(9).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = CDbl(Rs3.Fields(9).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 10 Then
                                    If Rs5.Fields("FLDK").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(10).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = CDbl(Rs3.Fields(10).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDK").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 11 Then
                                    If Rs5.Fields("FLDL").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(11).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = CDbl(Rs3.Fields(11).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDL").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 12 Then
                                    If Rs5.Fields("FLDM").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(12).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = CDbl(Rs3.Fields(12).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDM").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 13 Then
                                    If Rs5.Fields("FLDN").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(13).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = CDbl(Rs3.Fields(13).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDN").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 14 Then
                                    If Rs5.Fields("FLDO").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(14).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = CDbl(Rs3.Fields(14).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDO").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 15 Then
                                    If Rs5.Fields("FLDP").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(15).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = CDbl(Rs3.Fields(15).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDP").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 16 Then
                                    If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(16).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = CDbl(Rs3.Fields(16).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 17 Then
                                    If Rs5.Fields("FLDR").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(17).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = CDbl(Rs3.Fields(17).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDR").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 18 Then
                                    If Rs5.Fields("FLDS").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(18).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = CDbl(Rs3.Fields(18).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDS").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 19 Then
                                    If Rs5.Fields("FLDT").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(19).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = CDbl(Rs3.Fields(19).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDT").Value).Value = 0
                                        End If
                                    End If
                                End If
                                ' Indices 20 to 22 exist only in this numeric branch, so such
                                ' columns are imported only when mapped to one of the numeric
                                ' names.
                                If FLDdd = 20 Then
                                    If Rs5.Fields("FLDU").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(20).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDU").Value).Value = CDbl(Rs3.Fields(20).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDU").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 21 Then
                                    If Rs5.Fields("FLDV").Value <> "NOX" Then
                                        If IsNumeric(Rs3.Fields(21).Value) Then
                                            Rs1.Fields(Rs5.Fields("FLDV").Value).Value = CDbl(Rs3.Fields(21).Value)
                                        Else
                                            Rs1.Fields(Rs5.Fields("FLDV").Value).Value = 0
                                        End If
                                    End If
                                End If
                                If FLDdd = 22 Then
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
                    Next FLDdd ' 先測一筆有無資料
                    ' ITMREC is taken from Rs1's record count at this moment, numbering records by
                    ' the order they are added. It replaces any value a column mapped to ITMREC
                    ' set above.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    ' A non-zero CSREC from the sheet is kept; otherwise CSREC follows the item
                    ' number just assigned.
                    If Rs1.Fields("CSREC").Value = 0 Then Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
                    ' Sweeps every field once more before saving, so no field of the new record is
                    ' written as null.
                    For I = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(I).Value) Then
                            If Rs1.Fields(I).Type = 202 Then ' 為字串時須先將欄位填入 "" 否則原 VB6 是用這
                                Rs1.Fields(I).Value = ""
                            Else ' 不是字串須先將欄位填入 0 否則原 VB6 會自動將不是字串欄未填值的填成 0 
                                Rs1.Fields(I).Value = 0
                            End If
                        End If
                    Next I
                    ' Commits the pending record, so each imported row is saved as soon as it is
                    ' built.
                    Rs1.Update()
                Else
                    ' Rows without NBR are never saved; they only advance the blank-row counter.
                    ALLBLANK += 1
                End If
                ' Once ten consecutive rows lack NBR, MoveLast followed by MoveNext puts the
                ' cursor past the last record, and EOF ends the loop. For example, with data in
                ' rows 1 to 5 and blanks in rows 6 to 15, reading stops after row 15 even if row
                ' 20 holds data.
                If ALLBLANK < 10 Then
                    .MoveNext()
                Else
                    .MoveLast()
                    .MoveNext()
                End If
            Loop
            ' Closes the sheet recordset; the workbook connection is closed right after.
            .Close()
        End With
        Conn3.Close()
        RsOp3 = "N"
        ' The mapping recordset and its connection are closed here, so they must be reopened
        ' before another import.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        MCSTM = Trim(Text40.Text)  ' Text40(1) 是換算匯率輸入公式欄
        If PIQT = "CSXLSINPI" Then
        End If

        If PIQT = "CSXLSINQT" Then
        End If
        ' Requery reloads Rs1 so that the second pass reads back the records just saved.
        Rs1.Requery()
        ' Indexing on ITMREC makes the second pass visit records in the order they were numbered
        ' during the import.
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        ' The caption shows progress again, this time for the correction pass over all of Rs1.
        Do While Not Rs1.EOF
            Text = "現正將轉入的工作表與系統做修正 !   共  " & Rs1.RecordCount & "  筆,  目前對到  " & Rs1.AbsolutePosition & "  筆 !!"
            ' The current values are copied into the shared variables MON and MNBR before the
            ' record is changed.
            MON = Rs1.Fields("OURNBR").Value
            MNBR = Rs1.Fields("NBR").Value
            ' When OURNBR is blank after trimming, it takes the NBR value, and the change is saved
            ' at once.
            If Trim(MON) = "" Then
                Rs1.Fields("OURNBR").Value = MNBR
                Rs1.Update()
            End If
            ' Called once for each record, while Rs1 is positioned on it and after OURNBR has been
            ' filled.
            AllCsFaToItem()
            Rs1.MoveNext()
        Loop
        ' Rs1 and Conn1 are closed here even though this routine did not open them, and RsOp1
        ' records that state.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' Rs3 and Conn3 were already closed above; checking State first avoids the error ADO
        ' raises when closing an object that is already closed.
        If Rs3.State <> ObjectStateEnum.adStateClosed Then Rs3.Close()
        If Conn3.State <> ObjectStateEnum.adStateClosed Then Conn3.Close()
        RsOp3 = "N"
        ' The message names the PINO value that the imported sheet went into.
        MsgBox(" 客戶的 EXCEL 工作表已經轉入   " & PINO & "   去了 !   但尚未列入記錄檔, " &
               " 請在 P/I 或 QT 系統中以添加一張新的 P/I 或 QT 將各種所需的條件輸入, 就會將這張 P/I 或 QT 調出來了 !!")
        ' The form closes before EXPALL is shown, so control passes to that form once the import
        ' is finished.
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
