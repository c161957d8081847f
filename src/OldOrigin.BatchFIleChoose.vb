' Picks the packing-list batch for the current PI and makes sure a matching row exists in the
' PIRECORD table before printing or export. For ordinary PIs the batch comes from PkBthChoose and,
' for some PRTFORM values, from an InputBox. The code then seeks the (PINO, batch) row in
' PIMORE.MDB, and if it is missing builds one from another batch of the same PI or from
' PIRECORD.MDB. Combined PIs (PIQT "CMB") use CMBMORE.MDB instead. Rs2 is left open and positioned
' on the row for later code, and OpenPimore2File opens PIMORE2.MDB the same way without seeking.
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These hold the InputBox prompt, title, default and answer, and are reused by each PRTFORM
    ''' block below; Myvalue is an Object because it holds either PKTRN or the InputBox string.
    ''' </summary>
    Dim Message, Title, DefaultValue, Myvalue As Object
    '----
    Public Sub BatchFIleChoose()
        ' PIQT "CMB" sends the combined-order path to the Else branch, which works on CMBMORE.MDB
        ' and keeps the batch already set.
        If ExpTableStru.PIQT <> "CMB" Then
            '-----
            Text = " *********  系統計算批次 ************"
            ' PkBthChoose runs first, before PK1ST and OPKTRN are read here.
            PkBthChoose()
            ' When PK1ST is "Y" no batch is asked for and batch 1 is forced.
            If ExpTableStru.PK1ST <> "Y" Then
                For IJK As Integer = 1 To OPKTRN
                    ' Format(IJK, "##") gives no leading zero, so batch 3 of PI "P01" becomes
                    ' "3P01".
                    ExpTableStru.PKNO = Microsoft.VisualBasic.Format(IJK, "##") & ExpTableStru.PINO
                    ' Dir returns "" when the file is absent, so AdoPkFile is called only for
                    ' batches whose .MDB does not yet exist in OPKDIR.
                    If Trim(Dir(ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB")) = "" Then
                        Text = "系統轉換  " & ExpTableStru.PINO & " 第  " & IJK & " 批裝箱單 !!!!!!   "
                        ExpTableStru.AdoPkFile()
                    End If
                Next
                '-----
                Myvalue = ExpTableStru.PKTRN
                If ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
                    Message = "系統內定是列印第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = ExpTableStru.PKTRN
                    Title = "列印 原產地證明"
                    ' The dialog position is scaled by ScrRate and ScrRate2 so it lands at the
                    ' same place at other screen scalings.
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                End If
                If ExpTableStru.PRTFORM = "JALRINEX" Then
                    Message = "系統內定是列印第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = ExpTableStru.PKTRN
                    Title = "列印 JALRINEX INVOICE"
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                End If
                If ExpTableStru.PRTFORM = "XLSCBC" Then
                    Message = "系統內定是列轉第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = ExpTableStru.PKTRN
                    Title = "JALRINEX INVOICE 轉 EXCEL"
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                End If
                ' SO and CMBSO share the prompt and differ only in the title.
                If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                    Message = "系統內定是列印第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = ExpTableStru.PKTRN
                    If ExpTableStru.PRTFORM = "CMBSO" Then
                        Title = "列印 S/O [合併單]"
                    Else
                        Title = "列印 S/O "
                    End If
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                End If
                If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
                    Message = "系統內定是列印第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = ExpTableStru.PKTRN
                    If ExpTableStru.PRTFORM = "CMBINSU" Then
                        Title = "列印 要保書 [合併單]"
                    Else
                        Title = "列印 要保書 "
                    End If
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                End If
                ' Myvalue starts as the default batch, so it is kept when PRTFORM matches none of
                ' the forms above. A cancelled InputBox returns "", and then the default batch is
                ' kept.
                If Trim(Myvalue) <> "" Then ExpTableStru.PKTRN = Trim(Myvalue)
            Else
				' Batch 1 is the only batch used when PK1ST is "Y".
				ExpTableStru.PKTRN = "1"
            End If
            '-----
            ExpTableStru.PKNO = ExpTableStru.PKTRN & ExpTableStru.PINO
            ' PKNO is now batch followed by PINO, e.g. "2" and "P01" give "2P01"; AdoPiMore is
            ' called before PIMORE.MDB is opened.
            ExpBrarorexA.AdoPiMore()
            Mdb2 = OperDir & "PIMORE.MDB;"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' Mdb2 ends with ";", which separates Data Source from the password key in this
            ' string.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            SqlString2 = "PIRECORD"
            ' Seek needs a server-side cursor, adCmdTableDirect and an Index, which is why those
            ' are set before this Open.
            Rs2.Open(SqlString2, Conn2, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            ' The key is (PINO, batch); if there is no such row, the fallback order is another
            ' batch of this PI in PIMORE, then the PI's row in PIRECORD.MDB, then abort.
            Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
            If Rs2.EOF = True Then
                ExpBrarorexA.AdoPiMore()
                Mdb8 = OperDir & "PIMORE.MDB;"
                Conn8 = New ADODB.Connection
                Rs8 = New ADODB.Recordset
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer '客戶端 / 伺服器端
                Rs8.Index = "PINUMBER"
                SqlString8 = "PIRECORD"
                Rs8.Open(SqlString8, Conn8, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
                ' Only PINO is given, so Seek matches on the first index column and lands on some
                ' existing batch row of this PI.
                Rs8.Seek(ExpTableStru.PINO)
                If Rs8.EOF = True Then
                    ExpTableStru.AdoPiRcFile()
                    Mdb9 = OperDir & "PIRECORD.MDB;"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer '客戶端 / 伺服器端
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                    Rs9.Seek(ExpTableStru.PINO)
                    If Rs9.EOF = False Then
                        ' Every field is first set to "" for type 202 (ADO adVarWChar, Unicode
                        ' text) or 0 otherwise, so fields not copied below do not stay Null.
                        Rs2.AddNew()
                        For CK As Integer = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(CK).Type = 202 Then
                                Rs2.Fields(CK).Value = ""
                            Else
                                Rs2.Fields(CK).Value = 0
                            End If
                        Next
                        ' Fields are matched by position: a value is copied only when the field at
                        ' the same index has the same name in both tables, and Nulls become "" or
                        ' 0.
                        For CK As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(CK).Name = Rs2.Fields(CK).Name Then
                                If IsDBNull(Rs9.Fields(CK).Value) Then
                                    If Rs2.Fields(CK).Type = 202 Then
                                        Rs2.Fields(CK).Value = ""
                                    Else
                                        Rs2.Fields(CK).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(CK).Value = Rs9.Fields(CK).Value
                                End If
                            Else
                                If Rs2.Fields(CK).Type = 202 Then
                                    Rs2.Fields(CK).Value = ""
                                Else
                                    Rs2.Fields(CK).Value = 0
                                End If
                            End If
                        Next CK
                        ' BATCH is overwritten so the copied row is keyed by the chosen batch
                        ' instead of the source's.
                        Rs2.Fields("BATCH").Value = ExpTableStru.PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                        ' Requery and Seek put Rs2 back on the new row, which later code reads.
                        Rs2.Requery() : Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
                    Else
                        ' End stops the whole application after the message.
                        MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!") : End
                    End If
                Else
                    Rs2.AddNew()
                    For CK As Integer = 0 To Rs2.Fields.Count - 1
                        If Rs2.Fields(CK).Type = 202 Then
                            Rs2.Fields(CK).Value = ""
                        Else
                            Rs2.Fields(CK).Value = 0
                        End If
                    Next
                    ' Same copy as above, but from another batch's row of the same PI in PIMORE.
                    For CK As Integer = 0 To Rs8.Fields.Count - 1
                        If Rs8.Fields(CK).Name = Rs2.Fields(CK).Name Then
                            If IsDBNull(Rs8.Fields(CK).Value) Then
                                If Rs2.Fields(CK).Type = 202 Then
                                    Rs2.Fields(CK).Value = ""
                                Else
                                    Rs2.Fields(CK).Value = 0
                                End If
                            Else
                                Rs2.Fields(CK).Value = Rs8.Fields(CK).Value
                            End If
                        Else
                            If Rs2.Fields(CK).Type = 202 Then
                                Rs2.Fields(CK).Value = ""
                            Else
                                Rs2.Fields(CK).Value = 0
                            End If
                        End If
                    Next CK
                    Rs2.Fields("BATCH").Value = ExpTableStru.PKTRN
                    Rs2.Update()
                    Rs2.Requery() : Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
                End If
                ' Rs8 is closed on both paths; Rs2 stays open.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                ' The row already exists: Nulls are replaced with "" or 0 and written back, so
                ' later reads never see Null.
                For CK As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(CK).Value) Then
                        If Rs2.Fields(CK).Type = 202 Then
                            Rs2.Fields(CK).Value = ""
                        Else
                            Rs2.Fields(CK).Value = 0
                        End If
                    End If
                Next
                Rs2.Update()
            End If
            '-------
        Else
            ExpTableStru.PKNO = ExpTableStru.PKNO
            ' Combined orders keep the current PKNO and PKTRN and read CMBMORE.MDB from PkDir, not
            ' OperDir.
            ExpBrarorexA.AdoCmbMore()
            Mdb2 = PkDir & "CMBMORE.MDB;"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            SqlString2 = "PIRECORD"
            Rs2.Open(SqlString2, Conn2, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
            ' No other-batch fallback here: a missing row is built only from PIRECORD.MDB.
            If Rs2.EOF = True Then
                ExpTableStru.AdoPiRcFile()
                Mdb9 = OperDir & "PIRECORD.MDB;"
                Conn9 = New ADODB.Connection
                Rs9 = New ADODB.Recordset
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer '客戶端 / 伺服器端
                SqlString9 = "PIRECORD"
                Rs9.Index = "PINUMBER"
                Rs9.Open(SqlString9, Conn9, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp9 = "Y"
                Rs9.Seek(ExpTableStru.PINO)
                If Rs9.EOF = False Then
                    ' Unlike the PIMORE path, there is no first pass that defaults every field
                    ' before copying.
                    Rs2.AddNew()
                    For CK As Integer = 0 To Rs9.Fields.Count - 1
                        If Rs9.Fields(CK).Name = Rs2.Fields(CK).Name Then
                            If IsDBNull(Rs9.Fields(CK).Value) Then
                                If Rs2.Fields(CK).Type = 202 Then
                                    Rs2.Fields(CK).Value = ""
                                Else
                                    Rs2.Fields(CK).Value = 0
                                End If
                            Else
                                Rs2.Fields(CK).Value = Rs9.Fields(CK).Value
                            End If
                        Else
                            If Rs2.Fields(CK).Type = 202 Then
                                Rs2.Fields(CK).Value = ""
                            Else
                                Rs2.Fields(CK).Value = 0
                            End If
                        End If
                    Next CK
                    Rs2.Fields("BATCH").Value = ExpTableStru.PKTRN
                    Rs2.Update()
                    Rs9.Close()
                    Conn9.Close()
                    RsOp9 = "N"
                    ' Index is set again before Seek after Requery, and Rs2 is left on the new
                    ' row.
                    Rs2.Requery() : Rs2.Index = "PINUMBER" : Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
                Else
                    MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!") : End
                End If
            Else
                ' The row exists: Rs2 is only repositioned, with no Null cleanup on this path.
                Rs2.Requery() : Rs2.Index = "PINUMBER" : Rs2.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
            End If
            '-----
        End If
        '-----
        For Ij As Integer = 0 To 29
            ' Clears the 30 controls named "Text40" to "Text429" to "0"; each name must exist on
            ' the form, or Controls returns Nothing and this line throws.
            Me.Controls("Text4" & Ij).Text = 0
        Next
    End Sub
    ''' <summary>
    ''' Opens PIMORE2.MDB's PIRECORD table with the PINUMBER index for Seek, and leaves Rs20 open
    ''' with RsOp20 "Y"; seeking and closing are left to the caller.
    ''' </summary>
    Public Sub OpenPimore2File()
        ExpBrarorexA.AdoPiMore2()
        Mdb20 = OperDir & "PIMORE2.MDB;"
        Conn20 = New ADODB.Connection
        Rs20 = New ADODB.Recordset
        Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb20 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs20.Index = "PINUMBER"
        SqlString20 = "PIRECORD"
        Rs20.Open(SqlString20, Conn20, adOpenKeyset, adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp20 = "Y"
    End Sub
End Class
