' Copies rows from one worksheet of an Excel workbook into the ADO recordset Rs1, using a mapping
' record held in Rs5 to decide where each sheet column goes and whether it goes in as text or as a
' number. The sheet is opened on its own Jet connection, read from its second row, and each row is
' added to Rs1 only when some column tagged "NBR" has a non-blank value. Reading stops at the end
' of the sheet or after 100 blank rows in a row. Rs1, Rs5 and their connections must already be
' open when the method is called, and it closes them all before handing control to EXPALL.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.OleDb
#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。
#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。
#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。
#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。
#Disable Warning BC42016 ' 隱含的轉換從 'String' 至 'Double'。

    ''' <summary>
    ''' Reads the worksheet named by WkSheet from the file CHOFILE and appends one Rs1 record per
    ''' qualifying row. Sheet column KL (0 to 22) is paired with the Rs5 field named FLDA to FLDW in
    ''' letter order, and that field's value names the Rs1 column to fill. The value at position KL
    ''' of Rs5's current record picks the conversion: "Q/C" is split into QNTY and PACK, the listed
    ''' numeric names go through CDbl, and anything else is copied as trimmed text. FldQty sets how
    ''' many sheet columns are examined, and columns past index 22 have no branch, so they are never
    ''' copied.
    ''' </summary>
    Sub WorkXlsToWorkSheet()
        '****   轉 SHEET1 發包廠  (廠商)  ********************************
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$"

        ' This connection belongs only to the worksheet read. It is opened and closed within this
        ' method, separate from the Rs1 and Rs5 connections set up by the caller.
        Conn3 = New ADODB.Connection    '第3組連線 !! '
        Rs3 = New ADODB.Recordset
        ' Jet 4.0 with "Excel 8.0" reads the workbook as a database. HDR=No makes the first sheet
        ' row come back as an ordinary record, which is why the loop below skips it by hand. It
        ' also means the columns are addressed only by position, 0 upward.
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";" & "Extended Properties=""Excel 8.0;HDR=No;""")
        ' With the client-side cursor set below, ADO supplies a static cursor whatever value is
        ' given here. That static cursor is what makes RecordCount usable on the next lines.
        Rs3.CursorType = 2      'adOpenStatic=3,  adOpenDynamic=1,  adOpenKeyset=2,  adOpenForwardOnly=0     '
        Rs3.LockType = 3        'adLockOptimistic=3, adLockReadOnly=1,                   '
        ' A client cursor fetches the whole sheet up front. That gives a real RecordCount for the
        ' progress text and allows the MoveLast used to stop early.
        Rs3.CursorLocation = 3  'adUseClient=3, adUseServer=2        '
        Rs3.ActiveConnection = Conn3
        ' Appending "$" to the sheet name addresses the whole worksheet in Jet's Excel SQL. The
        ' square brackets keep names containing spaces valid.
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"

        ' RsOp3 flags the sheet recordset as open. It is set back to "N" once Rs3 is closed at the
        ' end.
        RsOp3 = "Y"
        Rs3.Open()
        ' Because HDR=No, BB counts the heading row too. For a sheet with a heading and 50 data
        ' rows, the progress text shows a total of 51.
        BB = Rs3.RecordCount

        ALLBLANK = 0       '
        ' Both moves run unconditionally, so the sheet must return at least one row. If it holds
        ' only the heading row, MoveNext reaches EOF and the loop body never runs.
        Rs3.MoveFirst()     '(第一筆)      '
        Rs3.MoveNext()      '從第二筆開始讀 !!    '

        ' EE is only a display counter for the progress caption. It is not used to address
        ' records.
        EE = 1             '初始筆數為 '
        ' The loop ends either at the real end of the sheet or when the blank-row limit below
        ' forces the cursor past the last record.
        While Rs3.EOF = False
            ' Sets the form's title bar, showing the total count, the current row number and the
            ' current run of blank rows.
            Text = "現正將 EXCEL 工作表轉入 !   共  " & BB & "  筆,  目前轉到  " & EE & "  筆 !!  原廠號空白:  " & ALLBLANK

            ' The flag is reset once per sheet row, outside the column loop. Resetting it inside
            ' that loop would let a later blank "NBR" column overwrite a "Y" already found, so
            ' only the last such column would decide.
            TfrOrNo = "N"      '初值不可以放在迴圈內 !!  不然全部都會赤斗 .....
            ' ****** 只能判斷一欄位值, 性質是一樣的欄位 *********
            Dim J As Double
            ' Any one non-blank "NBR" column is enough to transfer the row. With two "NBR" columns
            ' at positions 0 and 3, a row with column 0 empty and column 3 = "A12" is still
            ' transferred.
            For J = 0 To FldQty - 1
                If Rs5.Fields(J).Value = "NBR" Then
                    ' A Null cell and a cell holding only spaces are both treated as blank. The
                    ' IsDBNull test comes first, so Trim is only reached for non-Null values
                    ' thanks to AndAlso.
                    If Not IsDBNull(Rs3.Fields(J).Value) AndAlso Trim(Rs3.Fields(J).Value) <> "" Then TfrOrNo = "Y"
                End If
            Next
            ' A transferred row breaks any run of blank rows, so the counter restarts from zero.
            If TfrOrNo = "Y" Then
                ALLBLANK = 0
                ' AddNew starts a pending record in Rs1. It stays pending until the Update after
                ' the column loop.
                Rs1.AddNew()       ' (Rs1)   
                Dim II As Integer
                ' Every Rs1 field is given a default before mapping, so columns the sheet does not
                ' fill are stored as "" or 0 rather than left Null.
                For II = 0 To Rs1.Fields.Count - 1
                    ' ADO type 202 is adVarWChar, a variable-length Unicode string. Fields of
                    ' every other type, including dates, get the number 0.
                    If Rs1.Fields(II).Type = 202 Then
                        Rs1.Fields(II).Value = ""
                    Else
                        Rs1.Fields(II).Value = 0
                    End If
                Next

                Dim KL As Double
                ' Each sheet column is routed by its position. The mapping for column KL comes
                ' from Rs5, so Rs5 must stay on the same record for the whole import.
                For KL = 0 To FldQty - 1           ' ****** 可控制單一欄位性質的轉入否 *****'
                    ' A "Q/C" column holds two numbers joined by a slash. It writes to the fixed
                    ' Rs1 fields QNTY and PACK instead of a field named through FLDA to FLDW.
                    If Rs5.Fields(KL).Value = "Q/C" Then
                        ' WCPos is the position of the first slash in the trimmed cell. It is 0
                        ' when the cell is Null or has no slash, and in that case QNTY and PACK
                        ' keep their default 0.
                        If IsDBNull(Rs3.Fields(KL).Value) Then WCPos = 0 Else WCPos = InStr(1, Trim(Rs3.Fields(KL).Value), "/")
                        ' Worked case: for "12/6", WCPos = 3. Mid(…, 1, 2) gives "12" for QNTY,
                        ' and Mid(…, 4, 8) gives "6" for PACK.
                        If WCPos <> 0 Then
                            ' Each half is checked on its own, so "12/x" still sets QNTY = 12
                            ' while PACK stays 0. A leading slash gives an empty left part, which
                            ' is not numeric, so QNTY stays 0.
                            If IsNumeric(Trim(Mid(Trim(Rs3.Fields(KL).Value), 1, WCPos - 1))) Then
                                Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(KL).Value), 1, WCPos - 1)))
                            End If
                            ' Only up to 8 characters after the slash are read. A longer
                            ' right-hand part is cut before the IsNumeric test, so "5/123456789"
                            ' yields PACK = 12345678.
                            If IsNumeric(Trim(Mid((Trim(Rs3.Fields(KL).Value)), WCPos + 1, 8))) Then
                                Rs1.Fields("PACK").Value = CDbl(Trim(Mid((Trim(Rs3.Fields(KL).Value)), WCPos + 1, 8)))
                            End If
                        End If

                    Else
                        ' Names in this list go to the numeric branch below, and every other name
                        ' is copied as text. ITMREC is in the list, but its value is overwritten
                        ' by the record count before Update anyway.
                        If Rs5.Fields(KL).Value <> "ITMREC" And Rs5.Fields(KL).Value <> "QTY" And Rs5.Fields(KL).Value <> "QUP" And Rs5.Fields(KL).Value <> "QNTY" And Rs5.Fields(KL).Value <> "PACK" And Rs5.Fields(KL).Value <> "CST" And Rs5.Fields(KL).Value <> "NW" And Rs5.Fields(KL).Value <> "GW" And Rs5.Fields(KL).Value <> "NOWPRC" Then      ' (非 ITMREC 存入 REC PO 檔 !!)      
                            ' Column 0 is the only one whose target comes from FLDA. Each
                            ' following block pairs the next column index with the next letter,
                            ' and a target name of "NOX" means the column is skipped.
                            If KL = 0 Then
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(0).Value) Then
                                        ' The cell is cut to the target field's DefinedSize before
                                        ' trimming. With a size of 10 and the cell " ABCDEFGHIJK",
                                        ' Mid gives " ABCDEFGHI" and Trim stores "ABCDEFGHI", so
                                        ' leading spaces use up part of the width.
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Trim(Mid((Rs3.Fields(0).Value), 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize))
                                    Else
                                        ' An empty Excel cell arrives as Null and is stored as an
                                        ' empty string, which matches the default given to string
                                        ' fields.
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = ""
                                    End If
                                End If
                            End If
                            ' Same pattern as column 0, reading sheet column 1 into the Rs1 field
                            ' named by FLDB.
                            If KL = 1 Then
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = Trim(Mid((Rs3.Fields(1).Value), 1, Rs1.Fields(Rs5.Fields("FLDB").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = Trim(Mid((Rs3.Fields(2).Value), 1, Rs1.Fields(Rs5.Fields("FLDC").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = ""

                                    End If
                                End If
                            End If
                            If KL = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = Trim(Mid((Rs3.Fields(3).Value), 1, Rs1.Fields(Rs5.Fields("FLDD").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = ""

                                    End If
                                End If
                            End If
                            If KL = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = Trim(Mid((Rs3.Fields(4).Value), 1, Rs1.Fields(Rs5.Fields("FLDE").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = Trim(Mid((Rs3.Fields(5).Value), 1, Rs1.Fields(Rs5.Fields("FLDF").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = Trim(Mid((Rs3.Fields(6).Value), 1, Rs1.Fields(Rs5.Fields("FLDG").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = Trim(Mid((Rs3.Fields(7).Value), 1, Rs1.Fields(Rs5.Fields("FLDH").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = Trim(Mid((Rs3.Fields(8).Value), 1, Rs1.Fields(Rs5.Fields("FLDI").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = Trim(Mid((Rs3.Fields(9).Value), 1, Rs1.Fields(Rs5.Fields("FLDJ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 10 Then
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = Trim(Mid((Rs3.Fields(10).Value), 1, Rs1.Fields(Rs5.Fields("FLDK").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = Trim(Mid((Rs3.Fields(11).Value), 1, Rs1.Fields(Rs5.Fields("FLDL").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = Trim(Mid((Rs3.Fields(12).Value), 1, Rs1.Fields(Rs5.Fields("FLDM").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = Trim(Mid((Rs3.Fields(13).Value), 1, Rs1.Fields(Rs5.Fields("FLDN").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = Trim(Mid((Rs3.Fields(14).Value), 1, Rs1.Fields(Rs5.Fields("FLDO").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = Trim(Mid((Rs3.Fields(15).Value), 1, Rs1.Fields(Rs5.Fields("FLDP").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = Trim(Mid((Rs3.Fields(16).Value), 1, Rs1.Fields(Rs5.Fields("FLDQ").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = Trim(Mid((Rs3.Fields(17).Value), 1, Rs1.Fields(Rs5.Fields("FLDR").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = Trim(Mid((Rs3.Fields(18).Value), 1, Rs1.Fields(Rs5.Fields("FLDS").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = Trim(Mid((Rs3.Fields(19).Value), 1, Rs1.Fields(Rs5.Fields("FLDT").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = Trim(Mid((Rs3.Fields(20).Value), 1, Rs1.Fields(Rs5.Fields("FLDU").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = ""
                                    End If
                                End If
                            End If
                            If KL = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = Trim(Mid((Rs3.Fields(21).Value), 1, Rs1.Fields(Rs5.Fields("FLDV").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = ""
                                    End If
                                End If
                            End If
                            ' Column 22, paired with FLDW, is the last one handled. Any FldQty
                            ' above 23 walks past it without copying anything.
                            If KL = 22 Then
                                If Rs5.Fields("FLDW").Value <> "NOX" Then
                                    If Not IsDBNull(Rs3.Fields(22).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = Trim(Mid((Rs3.Fields(22).Value), 1, Rs1.Fields(Rs5.Fields("FLDW").Value).DefinedSize))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = ""
                                    End If
                                End If
                            End If

                        Else
                            ' ****** 以下為數值 !! ********
                            If KL = 0 Then
                                ' In the numeric branch, a "NOX" target still means the column is
                                ' skipped, and the field keeps the 0 given by the defaulting loop.
                                If Rs5.Fields("FLDA").Value <> "NOX" Then
                                    ' IsNumeric is false for Null and for text such as "abc". Both
                                    ' cases store 0 instead of raising a conversion error in CDbl.
                                    If IsNumeric(Rs3.Fields(0).Value) Then
                                        ' A cell Excel already holds as a number passes straight
                                        ' through CDbl. A numeric-looking text cell such as " 42 "
                                        ' is converted to 42.
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl((Rs3.Fields(0).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDA").Value).Value = 0
                                    End If
                                End If
                            End If
                            ' Column 1 follows the same numeric rule, writing into the field named
                            ' by FLDB.
                            If KL = 1 Then
                                If Rs5.Fields("FLDB").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(1).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = CDbl((Rs3.Fields(1).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDB").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 2 Then
                                If Rs5.Fields("FLDC").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(2).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = CDbl((Rs3.Fields(2).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDC").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 3 Then
                                If Rs5.Fields("FLDD").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(3).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = CDbl((Rs3.Fields(3).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDD").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 4 Then
                                If Rs5.Fields("FLDE").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(4).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = CDbl((Rs3.Fields(4).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDE").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 5 Then
                                If Rs5.Fields("FLDF").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(5).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = CDbl((Rs3.Fields(5).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDF").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 6 Then
                                If Rs5.Fields("FLDG").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(6).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = CDbl((Rs3.Fields(6).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDG").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 7 Then
                                If Rs5.Fields("FLDH").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(7).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = CDbl((Rs3.Fields(7).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDH").Value).Value = 0
                                    End If
                                End If
                            End If

                            ' Column 8, paired with FLDI, uses the same numeric conversion as the
                            ' other columns.
                            If KL = 8 Then
                                If Rs5.Fields("FLDI").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(8).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = CDbl((Rs3.Fields(8).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDI").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 9 Then
                                If Rs5.Fields("FLDJ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(9).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = CDbl((Rs3.Fields(9).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDJ").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 10 Then
                                If Rs5.Fields("FLDK").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(10).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = CDbl((Rs3.Fields(10).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDK").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 11 Then
                                If Rs5.Fields("FLDL").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(11).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = CDbl((Rs3.Fields(11).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDL").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 12 Then
                                If Rs5.Fields("FLDM").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(12).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = CDbl((Rs3.Fields(12).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDM").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 13 Then
                                If Rs5.Fields("FLDN").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(13).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = CDbl((Rs3.Fields(13).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDN").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 14 Then
                                If Rs5.Fields("FLDO").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(14).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = CDbl((Rs3.Fields(14).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDO").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 15 Then
                                If Rs5.Fields("FLDP").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(15).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = CDbl((Rs3.Fields(15).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDP").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 16 Then
                                If Rs5.Fields("FLDQ").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(16).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = CDbl((Rs3.Fields(16).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDQ").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 17 Then
                                If Rs5.Fields("FLDR").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(17).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = CDbl((Rs3.Fields(17).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDR").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 18 Then
                                If Rs5.Fields("FLDS").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(18).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = CDbl((Rs3.Fields(18).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDS").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 19 Then
                                If Rs5.Fields("FLDT").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(19).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = CDbl((Rs3.Fields(19).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDT").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 20 Then
                                If Rs5.Fields("FLDU").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(20).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = CDbl((Rs3.Fields(20).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDU").Value).Value = 0
                                    End If
                                End If
                            End If
                            If KL = 21 Then
                                If Rs5.Fields("FLDV").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(21).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = CDbl((Rs3.Fields(21).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDV").Value).Value = 0
                                    End If
                                End If
                            End If
                            ' The last numeric mapping covers column 22, paired with FLDW.
                            If KL = 22 Then
                                If Rs5.Fields("FLDW").Value <> "NOX" Then
                                    If IsNumeric(Rs3.Fields(22).Value) Then
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = CDbl((Rs3.Fields(22).Value))
                                    Else
                                        Rs1.Fields(Rs5.Fields("FLDW").Value).Value = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' ITMREC takes Rs1's record count while the new record is still pending. Rows
                ' already in Rs1 therefore shift where the numbering starts.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount()
                ' Update commits the pending record. With optimistic locking the write happens
                ' here, so any failure on the row shows up at this call.
                Rs1.Update()               '     (Rs1)    '
            Else
                ' Counts consecutive rows with no "NBR" value. Blank rows are never written to
                ' Rs1.
                ALLBLANK = ALLBLANK + 1
            End If
            ' A hundred blank rows in a row are taken as the end of the data. For example, after
            ' 99 blank rows the reader still moves on, but the 100th ends the import.
            If ALLBLANK < 100 Then
                Rs3.MoveNext()
                EE = EE + 1
            Else
                ' MoveLast followed by MoveNext leaves Rs3 at EOF, so the While test ends the loop
                ' without reading the rest of the sheet.
                Rs3.MoveLast()
                Rs3.MoveNext()
            End If
        End While


        ' EE is reset for the next import run.
        EE = 1
        ' The worksheet recordset is closed before its connection, and RsOp3 records that it is no
        ' longer open.
        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"

        ' Rs5 and Conn5 were opened before this method was called. They are closed here once the
        ' mapping is no longer needed, and RsOp5 is cleared to match.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        ' The message reports the target using TempMfa, a value set elsewhere before this method
        ' runs.
        MsgBox(" 工廠的 EXCEL 工作表已經轉入   " & TempMfa & "   去了 !!!")
        ' Rs1 is closed only after the message box is dismissed. Every record added above has
        ' already been committed by its own Update.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' The import form closes itself and shows EXPALL. The caller therefore does not get this
        ' form back after the method returns.
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
