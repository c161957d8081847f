' Reads one Excel worksheet through an OLE DB provider (Rs3) and copies each row that has a valid
' order number into the order recordset Rs1, using the template recordset Rs5 to decide which
' sheet column goes to which Rs1 field and how it is converted. The first pass checks each number
' through ChkOurnbrAscIICodeDeleteOrNotAdd, which shares WCStr and DelOrNotAdd with this method.
' It then looks the number up with Seek, inserts new rows in two Update steps and stops after 100
' consecutive rows that were not inserted. Between the passes Rs3 and Rs5 are closed. The second
' pass walks all of Rs1, replaces Nulls and hands each row to FaItemToAlldtaMfa through the shared
' fields MON, MNBR and FNBR, then closes Rs1 and swaps this form for EXPALL.
Imports Microsoft.Win32
Imports ADODB.ConnectionClass
Imports ADODB.Recordset
Imports ADODB
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports one worksheet of CHOFILE into the order table Rs1, using the column template in Rs5,
    ''' then passes every row of Rs1 to FaItemToAlldtaMfa. Rs1 and Rs5 must already be open when
    ''' this is called. All three recordsets and their connections are closed before the form
    ''' closes.
    ''' </summary>
    Sub FaXlsToAllFaMdb()
        ' Mdb3 keeps the workbook path and SqlString3 keeps the sheet name in provider form, so a
        ' sheet named Orders gives Orders$. Neither is read again in this method.
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$"
        ' A new connection and recordset are created on every call, so no cursor position or state
        ' from an earlier import carries into Rs3.
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        ' Both connection strings use HDR=No, so the provider names the columns by position rather
        ' than by the sheet's header text. That is why every later read uses Rs3.Fields(index).
        If ExcelVer > 10 Then
            ' Versions above 10 use the ACE provider with Excel 12.0 properties; older ones use
            ' Jet with Excel 8.0.
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 12.0; HDR=No;"" ")
        Else
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0; HDR=No;"" ")
        End If
        ' With the client cursor location set below, ADO serves a static cursor whatever type is
        ' requested here. The lock type still lets the recordset be opened updatable, although
        ' this method only reads from it.
        Rs3.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
        Rs3.LockType = ADODB.LockTypeEnum.adLockOptimistic
        ' A client-side cursor makes RecordCount return the real row count for BB. Other cursor
        ' types may report -1 instead.
        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The connection must be assigned before Open so that the Source query runs against the
        ' workbook opened above.
        Rs3.ActiveConnection = Conn3
        ' The provider addresses a worksheet as its name followed by $, enclosed in square
        ' brackets.
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        ' Open with no arguments uses the ActiveConnection, Source, cursor and lock settings
        ' assigned just before it.
        Rs3.Open()
        ' RsOp3 flags Rs3 as open and is set back to "N" when Rs3 is closed after the first pass.
        RsOp3 = "Y"
        ' BB includes the first sheet row, which is skipped below, so the caption total is one
        ' higher than the number of data rows. A sheet returning 51 rows shows BB 51 with 50 rows
        ' to check.
        BB = Rs3.RecordCount
        ' ProPGM is set before any row is checked or any routine is called from the loop, and it
        ' keeps this value for the rest of the import.
        ProPGM = "EXCELIN"
        ' ALLBLANK is cleared so that the count of consecutive rows that were not inserted starts
        ' fresh for this sheet.
        ALLBLANK = 0
        ' MoveFirst and the following MoveNext require the sheet query to return at least one row.
        ' On an empty result ADO raises an error at the move.
        Rs3.MoveFirst()
        ' With HDR=No the first sheet row comes back as data, so this MoveNext skips it. Every
        ' later row is read by column position rather than by header name.
        Rs3.MoveNext()
        ' EE starts at 1 for the first data row, because the skipped first row is not counted.
        CanIn = 0 : EE = 1
        ' Each pass handles one sheet row. The loop ends at the natural end of the sheet or when
        ' the ALLBLANK limit below forces the cursor past the last row.
        Do While Rs3.EOF <> True
            ' The form caption shows the row total BB, the rows checked so far EE, and the
            ' accepted numbers CanIn.
            Text = "現正將 EXCEL 工作表轉入 !   共  " & BB & "  筆,  目前檢查到  " & EE & "  筆 !!  可以轉的有:  " & CanIn & " 筆 !"
            ' Both flags are reset for each row so that an earlier row's verdict cannot leak into
            ' this one. If the template has no NBR position at all, TfrOrNo stays "N" and every
            ' row is rejected.
            TfrOrNo = "N"
            DelOrNotAdd = ""
            ' The loop reads positions 0 to FldQty-1 of both Rs5 and Rs3, so both must have at
            ' least FldQty fields or the field access fails.
            For iE = 0 To FldQty - 1
                ' Rs5 holds the template. Its value at position iE names what sheet column iE
                ' contains.
                If Rs5.Fields(iE).Value = "NBR" Then
                    ' Null is tested before Trim is called, so an empty cell rejects the row here
                    ' instead of reaching the string functions.
                    If IsDBNull(Rs3.Fields(iE).Value) Then
                        ' Setting the loop variable to FldQty ends the For loop early. A Null
                        ' order number rejects the whole row.
                        TfrOrNo = "N" : iE = FldQty
                    ElseIf Trim(Rs3.Fields(iE).Value) <> "" Then
                        ' WCStr receives the untrimmed cell value, so any leading or trailing
                        ' spaces are kept. That value is passed to the check routine below, and
                        ' afterwards it is used for the Seek and stored in NBR and OURNBR.
                        WCStr = Rs3.Fields(iE).Value
                        'PO_NBR check AscII Code
                        Call ChkOurnbrAscIICodeDeleteOrNotAdd()
                        ' DelOrNotAdd is the shared result of the check routine. Only the exact
                        ' value "NOTIN" rejects the number; any other value, including the empty
                        ' string set at the start of the row, accepts it.
                        If DelOrNotAdd = "NOTIN" Then
                            TfrOrNo = "N"
                        Else
                            TfrOrNo = "Y"
                            ' MON takes the accepted number here, but the second pass overwrites
                            ' MON from each row's OURNBR before FaItemToAlldtaMfa reads it.
                            MON = WCStr
                        End If
                    Else
                        ' A cell holding only spaces rejects the row, but the loop keeps checking
                        ' later columns. When the template has more than one NBR column, the last
                        ' one checked decides whether the row is taken.
                        TfrOrNo = "N"
                    End If
                End If
            Next
            ' Only a row whose deciding NBR column was accepted reaches the table. Every other row
            ' goes to the final Else and counts toward ALLBLANK.
            If TfrOrNo = "Y" Then
                ' CanIn counts every accepted number, including ones that turn out to be
                ' duplicates or longer than 22 characters. It can therefore exceed the number of
                ' rows actually inserted.
                CanIn = CanIn + 1
                ' Requery makes the rows inserted on earlier passes of this loop visible, so that
                ' the Seek below also finds numbers added from higher up in the same sheet.
                Rs1.Requery()
                Rs1.Index = "NBR"
                ' Rs1 is re-queried and its NBR index set again before each Seek. EOF after the
                ' Seek means the number is not in the table yet.
                Rs1.Seek(WCStr)
                ' Seek leaves Rs1 at EOF when no row matches, so only numbers not yet in Rs1 are
                ' inserted. A duplicate counts toward ALLBLANK in the Else branch.
                If Rs1.EOF = True Then
                    ' Numbers longer than 22 characters are never inserted and count toward
                    ' ALLBLANK.
                    If Len(WCStr) <= 22 Then
                        ' A row that reaches the insert resets the run of non-inserted rows, so
                        ' the 100-row limit only counts rows in an unbroken sequence.
                        ALLBLANK = 0
                        ' The new row stays the current row from AddNew until the second Update
                        ' below, so every field assignment in this block applies to it.
                        Rs1.AddNew()
                        ' Every field gets a type default before anything else: text fields start
                        ' as an empty string and all other types as 0, rather than Null. Unmapped
                        ' and NOX columns keep these values.
                        For iD = 0 To Rs1.Fields.Count - 1
                            ' Only adVarWChar counts as text here. A field of any other type,
                            ' including other string types, is given 0.
                            If Rs1.Fields(iD).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields(iD).Value = ""
                            Else
                                Rs1.Fields(iD).Value = 0
                            End If
                        Next
                        ' NBR and OURNBR both take the same accepted sheet value.
                        Rs1.Fields("NBR").Value = WCStr
                        Rs1.Fields("OURNBR").Value = WCStr
                        ' This first Update saves the row with only NBR, OURNBR and the type
                        ' defaults. If the column mapping below fails, the table still holds that
                        ' partial row.
                        Rs1.Update()
                        ' Each template position decides how its sheet column is handled. Q/C is
                        ' split into QNTY and PACK. The names in the ElseIf list (ITMREC, QTY,
                        ' QUP, QNTY, PACK, CST, NW, GW, NOWPRC) go to the numeric branch, and
                        ' every other template value goes to the text branch.
                        For i = 0 To FldQty - 1
                            ' A Q/C position is handled only by this split and never by the FLDx
                            ' mapping below, so the field named for that column keeps its default.
                            If Rs5.Fields(i).Value = "Q/C" Then
                                ' A Q/C cell holds quantity and pack split at the first slash. For
                                ' example, "120/12" gives WCPos 4, QNTY 120 and PACK 12. Without a
                                ' slash neither field changes, and each part is stored only if it
                                ' is numeric.
                                If IsDBNull(Rs3.Fields(i).Value) Then WCPos = 0 Else WCPos = InStr(1, Trim(Rs3.Fields(i).Value), "/")
                                ' WCPos is 0 either for a Null cell or for a cell without a slash,
                                ' and in both cases QNTY and PACK keep the values they already
                                ' have.
                                If WCPos <> 0 Then
                                    ' Only the text before the slash is tested. With "abc/12" QNTY
                                    ' stays at its default 0, while PACK is still set to 12 by the
                                    ' next test.
                                    If IsNumeric(Trim(Mid(Trim(Rs3.Fields(i).Value), 1, WCPos - 1))) Then
                                        Rs1.Fields("QNTY").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(i).Value), 1, WCPos - 1)))
                                    End If
                                    ' At most eight characters after the slash are read for PACK,
                                    ' so "10/123456789" gives PACK 12345678.
                                    If IsNumeric(Trim(Mid(Trim(Rs3.Fields(i).Value), WCPos + 1, 8))) Then
                                        ' CDbl converts the same substring that IsNumeric just
                                        ' accepted, so a non-numeric tail such as "10/box" leaves
                                        ' PACK unchanged instead of raising an error.
                                        Rs1.Fields("PACK").Value = CDbl(Trim(Mid(Trim(Rs3.Fields(i).Value), WCPos + 1, 8)))
                                    End If
                                End If
                            ElseIf Rs5.Fields(i).Value <> "ITMREC" And Rs5.Fields(i).Value <> "QTY" And Rs5.Fields(i).Value <> "QUP" And Rs5.Fields(i).Value <> "QNTY" And Rs5.Fields(i).Value <> "PACK" And Rs5.Fields(i).Value <> "CST" And Rs5.Fields(i).Value <> "NW" And Rs5.Fields(i).Value <> "GW" And Rs5.Fields(i).Value <> "NOWPRC" Then
                                ' Only sheet columns 0 to 22 are mapped, one template field each
                                ' from FLDA to FLDW. A column from 23 on is ignored even when
                                ' FldQty is larger. A template value of NOX leaves the target
                                ' field at its default.
                                If i = 0 Then
                                    ' FLDA in the template names the Rs1 field that receives sheet
                                    ' column 0. Each FLDx letter is tied to one fixed column, so
                                    ' the template chooses the target fields but not the column
                                    ' order.
                                    If Rs5.Fields("FLDA").Value <> "NOX" Then
                                        If Not IsDBNull(Rs3.Fields(0).Value) Then
                                            ' The cell is cut to the target field's DefinedSize
                                            ' first and trimmed afterwards, so leading spaces use
                                            ' up width. With DefinedSize 10, "  ABCDEFGHIJKL"
                                            ' becomes "ABCDEFGH".
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = Trim(Mid(Rs3.Fields(0).Value, 1, Rs1.Fields(Rs5.Fields("FLDA").Value).DefinedSize))
                                        Else
                                            ' A Null cell writes an empty string, the same value
                                            ' the field already received as its text default.
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = ""
                                        End If
                                    End If
                                End If
                                ' Columns 1 to 22 repeat the column 0 pattern with FLDB to FLDW.
                                ' Each block tests i on its own, so for a given i only the block
                                ' with the matching index runs.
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
                                ' Column 22 with FLDW is the last mapped column. Text for a
                                ' template position above 22 falls through every block and is
                                ' dropped.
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
                                ' In the numeric branch the template value at position i only
                                ' selects numeric conversion; the target field still comes from
                                ' the FLDx column. If position 3 holds CST and FLDD names PRICE,
                                ' for example, the number is written to PRICE.
                                If i = 0 Then
                                    If Rs5.Fields("FLDA").Value <> "NOX" Then
                                        ' IsNumeric is False for a Null or non-numeric cell, so
                                        ' such a cell stores 0 instead of reaching CDbl.
                                        If IsNumeric(Rs3.Fields(0).Value) Then
                                            ' The cell is converted with CDbl before the
                                            ' assignment, so the target field receives a Double
                                            ' whatever type the provider reported for the sheet
                                            ' column.
                                            Rs1.Fields(Rs5.Fields("FLDA").Value).Value = CDbl(Rs3.Fields(0).Value)
                                        Else
                                            ' A value such as "N/A" stores 0, the same as the type
                                            ' default. An explicit 0 here also overwrites anything
                                            ' an earlier position may have written to the same
                                            ' field.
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
                                ' Column 22 is also the last column with a numeric mapping, and a
                                ' numeric position above it leaves its field at the default.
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
                        Next
                        ' RecordCount here includes the row just added, so ITMREC becomes the
                        ' table size. With four rows already present, the new row gets 5.
                        Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                        ' This second Update commits the mapped columns and ITMREC together. A row
                        ' added here is visible to the Requery and Seek on the next sheet row.
                        Rs1.Update()
                    Else
                        ' A number longer than 22 characters was accepted and counted in CanIn,
                        ' but it is not inserted, so it extends the run of non-inserted rows.
                        ALLBLANK = ALLBLANK + 1
                    End If
                Else
                    ' Here the Seek found the number already in Rs1, so this sheet row is skipped
                    ' as a duplicate.
                    ALLBLANK = ALLBLANK + 1
                End If
            Else
                ' Rows with a Null, blank or rejected order number end up here.
                ALLBLANK = ALLBLANK + 1
            End If
            ' ALLBLANK counts consecutive rows that were not inserted, for any reason: a blank or
            ' rejected number, one too long, or one already present. Only a successful insert
            ' resets it. At 100 such rows in a row the scan stops, so 100 consecutive duplicates
            ' also end the import here.
            If ALLBLANK < 100 Then
                ' EE advances together with the cursor, so the caption's count of rows checked
                ' stays in step with the sheet position.
                Rs3.MoveNext() : EE = EE + 1
            Else
                ' The message appears once, when the run reaches 100, and the remaining sheet rows
                ' are not read.
                MsgBox("all blank > 100")
                ' MoveLast followed by MoveNext leaves the recordset at EOF, which ends the Do
                ' While loop without another pass.
                Rs3.MoveLast() : Rs3.MoveNext()
            End If
        Loop
        ' EE goes back to 1 after the scan, its starting value.
        EE = 1
        ' Rs3 and the workbook connection are released before the second pass, which works only on
        ' Rs1.
        Rs3.Close() : Conn3.Close() : RsOp3 = "N"
        ' The template recordset is closed here, so nothing after this point may read Rs5.
        Rs5.Close() : Conn5.Close() : RsOp5 = "N"
        ' TempMfa is read before the second pass and used only in the closing message, as the
        ' destination shown to the user.
        TempMfa = Trim(Text80.Text)
        ' ExactIn is reset before the second pass and is shown in every caption update of that
        ' pass.
        ExactIn = 0
        ' Requery brings in every row inserted by the first pass. Setting the NBR index before
        ' MoveFirst makes the walk follow that index.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.MoveFirst()
        ' This pass walks every row of Rs1, not only those added above. Any Null is replaced with
        ' an empty string or 0 before the row is handed on.
        Do While Rs1.EOF <> True
            ' ExactIn is reset above and not changed in this method.
            Text = "現正將轉入的工作表與系統做修正 !   共  " & Rs1.RecordCount & "  筆,  實際轉入的有 " & ExactIn & "  筆 !!"
            ' Every field is checked, not only the ones mapped from the sheet, because rows that
            ' were already in Rs1 before this import may still hold Nulls.
            For i = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                End If
            Next
            ' Update runs for every row, even when no Null was replaced, so each row is written
            ' back before it is passed on.
            Rs1.Update()
            ' The values are read after the Update, so MON, MNBR and FNBR hold exactly the cleaned
            ' values saved for this row.
            MON = Rs1.Fields("OURNBR").Value
            MNBR = Rs1.Fields("NBR").Value
            ' FCTYNBR must exist as a field in Rs1. It is one of the three values that carry the
            ' current row to the next routine.
            FNBR = Rs1.Fields("FCTYNBR").Value
            ' FaItemToAlldtaMfa takes the current row through MON, MNBR and FNBR, so they must be
            ' set from this row before the call. FNBR is read after the Null clean-up, so it is
            ' never Null here.
            Call FaItemToAlldtaMfa()
            ' If FaItemToAlldtaMfa moved Rs1, this MoveNext would advance from wherever that
            ' routine left the cursor rather than from the row read above.
            Rs1.MoveNext()
        Loop
        ' The message names TempMfa, the text read from Text80 before the second pass, as the
        ' destination of the imported sheet.
        MsgBox(" 工廠的 EXCEL 工作表已經轉入   " & TempMfa & "   去了 !!!")
        ' RsOp1 is set to "N" to match the closed Rs1, after which nothing in this method touches
        ' Rs1 again.
        Rs1.Close() : Conn1.Close() : RsOp1 = "N"
        ' The form closes only after Rs1 and its connection are closed; EXPALL is shown
        ' afterwards.
        Me.Close()
        ' EXPALL is shown only after this form's Close call has been made.
        EXPALL.Show()
    End Sub


End Class
