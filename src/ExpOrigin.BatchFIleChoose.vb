' Works out which packing batch of a PI the form is using and makes sure that PI's record for that
' batch exists in a Jet database, so later code can read it. BatchFIleChoose picks the batch
' through PkBthChoose and, for some PRTFORM values, an InputBox. It stores the result in the
' shared PKTRN and PKNO and leaves Conn2 and Rs2 open on the (PINO, PKTRN) row of PIRECORD, in
' PIMORE.MDB or, when PIQT is "CMB", in CMBMORE.MDB. A missing row is copied from another batch's
' row of the same PI, else from the PI's row in PIRECORD.MDB, and if neither exists the program
' ends. OpenPimore2File separately opens the PIRECORD table of PIMORE2.MDB on Rs20 without moving
' to any row. Each open sets its RsOp flag to "Y", and closing Rs8 or Rs9 sets it back to "N".
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are untyped form fields. BatchFIleChoose sets Myvalue to the default batch before
    ''' its prompts.
    ''' </summary>
    Dim Message, Title, DefaultValue, Myvalue
    ''' <summary>
    ''' Makes sure a PIRECORD row exists for (PINO, PKTRN), copying it from another batch's row or
    ''' else from PIRECORD.MDB when it is missing, and leaves Rs2 open on that row. The amount
    ''' boxes are then set to 0.
    ''' </summary>
    Sub BatchFIleChoose()
        ' Only this branch chooses a batch; the CMB branch below uses PKTRN and PKNO as they
        ' already stand.
        If PIQT <> "CMB" Then
            Me.Text = " *********  系統計算批次 ************"
            Call PkBthChoose()
            '若新增的 PKNO 不存在,不過避免批號跳號,要由 Loop 來偵測裝箱單
            If PK1ST <> "Y" Then
                ' Walks batches 1 to OPKTRN and calls AdoPkFile, with PKNO set to that batch, for
                ' each one whose OPKDIR packing-list file is missing. Format(K2, "##") adds no
                ' leading zero, so batch 3 of PINO "A100" checks "3A100.MDB". If OPKTRN is below 1
                ' the loop does nothing.
                For K2 As Integer = 1 To OPKTRN
                    PKNO = Format(K2, "##") & PINO
                    ' Dir returns an empty string when no file matches.
                    If Trim(Dir(OPKDIR + PKNO & ".MDB")) = "" Then
                        Me.Text = "系統轉換  " & PINO & " 第  " & K2 & " 批裝箱單 !!!!!!   "
                        Call AdoPkFile()
                    End If
                Next K2
                Myvalue = PKTRN
                ' Only the PRTFORM values tested in these blocks show a prompt. The dialog's
                ' position is ScrRate*2500 and ScrRate2*2500 twips, so a rate of 1 places it at
                ' 2500, 2500.
                If (PRTFORM = "ORIGEN" Or PRTFORM = "ORIGEB" Or PRTFORM = "ORIGEC") Then
                    Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = "列印 原產地證明"
                    Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
                End If

                If PRTFORM = "JALRINEX" Then
                    Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = "列印 JALRINEX INVOICE"
                    Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
                End If
                If PRTFORM = "XLSCBC" Then
                    Message = "系統內定是列轉第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = "JALRINEX INVOICE 轉 EXCEL"
                    Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
                End If
                ' The S/O and insurance prompts differ from their "CMB" forms only in the title.
                If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then
                    Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    If PRTFORM = "CMBSO" Then
                        Title = "列印 S/O [合併單]"
                    Else
                        Title = "列印 S/O "
                    End If
                    Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
                End If
                If PRTFORM = "INSU" Or PRTFORM = "CMBINSU" Then
                    Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    If PRTFORM = "CMBINSU" Then
                        Title = "列印 要保書 [合併單]"
                    Else
                        Title = "列印 要保書 "
                    End If
                    Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
                End If
                ' Myvalue starts as the default batch, so it is kept when PRTFORM matches none of
                ' the prompts above. A cancelled InputBox returns "", and then the default batch is
                ' kept.
                If Trim(Myvalue) <> "" Then PKTRN = Trim(Myvalue)
            Else
                ' With PK1ST "Y" the batch is fixed at 1, with no packing-list check and no
                ' prompt.
                PKTRN = "1"
            End If
            ' The batch goes in front of the PI number, so PKTRN "2" and PINO "A100" give "2A100".
            ' This replaces the value the loop left in PKNO.
            PKNO = PKTRN & PINO

            '先转入PIMORE.MDB
            Call AdoPiMore()
            ' Mdb2 ends in ";", so the password becomes its own property in the connection string.
            Mdb2 = OperDir + "PIMORE.MDB;"
            Conn2 = New ADODB.ConnectionClass
            Rs2 = New ADODB.RecordsetClass
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
            Mdb2 & "Jet OLEDB:Database Password=" & _
            PSWD & ";")
            ' Seek needs a server-side cursor, an Index set before Open, and the table opened
            ' directly (option 512).
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            SqlString2 = "PIRECORD"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp2 = "Y"
            ' The key array is matched in order against the PINUMBER index, which finds this PI's
            ' row for this batch.
            Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                ' A second connection to the same file reads a template row while Rs2 is used to
                ' add the new one.
                Call AdoPiMore()
                Mdb8 = OperDir + "PIMORE.MDB;"
                Conn8 = New ADODB.ConnectionClass
                Rs8 = New ADODB.RecordsetClass
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                Mdb8 & "Jet OLEDB:Database Password=" & _
                PSWD & ";")

                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs8.Index = "PINUMBER"
                SqlString8 = "PIRECORD"
                Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOp8 = "Y"
                ' A seek on PINO alone matches the first row of this PI under any batch, and that
                ' row serves as the template.
                Rs8.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

                If Rs8.EOF Then
                    ' Neither this batch nor any other batch of the PI has a row in PIMORE.MDB, so
                    ' PIRECORD.MDB is searched next.
                    Call AdoPiRcFile()
                    Mdb9 = OperDir + "PIRECORD.MDB;"
                    Conn9 = New ADODB.ConnectionClass
                    Rs9 = New ADODB.RecordsetClass
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                    Mdb9 & "Jet OLEDB:Database Password=" & _
                    PSWD & ";")
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                    RsOp9 = "Y"
                    Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        Rs2.AddNew()
                        ' Every field of the new row is set first: type 202 (a Unicode text field)
                        ' gets "", every other type gets 0, so no column stays null.
                        For K As Integer = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(K).Type = 202 Then
                                Rs2.Fields(K).Value = ""
                            Else
                                Rs2.Fields(K).Value = 0
                            End If
                        Next K
                        For K As Integer = 0 To Rs9.Fields.Count - 1
                            ' Fields are paired by position. A value is copied only when the field
                            ' at the same index has the same name, and a null source value becomes
                            ' "" or 0. If the names at index 4 differ, Rs2's field 4 gets the
                            ' default even if the source has that column elsewhere.
                            If Rs9.Fields(K).Name = Rs2.Fields(K).Name Then
                                If IsDBNull(Rs9.Fields(K).Value) = True Then
                                    If Rs2.Fields(K).Type = 202 Then
                                        Rs2.Fields(K).Value = ""
                                    Else
                                        Rs2.Fields(K).Value = 0
                                    End If


                                Else
                                    Rs2.Fields(K).Value = Rs9.Fields(K).Value

                                End If
                            Else
                                If Rs2.Fields(K).Type = 202 Then
                                    Rs2.Fields(K).Value = ""
                                Else
                                    Rs2.Fields(K).Value = 0
                                End If
                            End If
                        Next K
                        ' BATCH is overwritten so the copy is stored as this batch's row and does
                        ' not repeat the source row's key.
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                        ' After Requery the cursor is no longer on the new row, so the seek puts
                        ' Rs2 back on (PINO, PKTRN), where callers expect it.
                        Rs2.Requery()
                        Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    Else
                        ' End stops the whole program at once, so no caller ever finds Rs2 at EOF
                        ' after this method.
                        MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                        End
                    End If
                Else
                    Rs2.AddNew()
                    For K As Integer = 0 To Rs2.Fields.Count - 1
                        If Rs2.Fields(K).Type = 202 Then
                            Rs2.Fields(K).Value = ""
                        Else
                            Rs2.Fields(K).Value = 0
                        End If
                    Next K
                    ' The same copy as above, with the other batch's row as the source.
                    For K As Integer = 0 To Rs8.Fields.Count - 1
                        If Rs8.Fields(K).Name = Rs2.Fields(K).Name Then
                            If IsDBNull(Rs8.Fields(K).Value) = True Then
                                If Rs2.Fields(K).Type = 202 Then
                                    Rs2.Fields(K).Value = ""
                                Else
                                    Rs2.Fields(K).Value = 0
                                End If


                            Else
                                Rs2.Fields(K).Value = Rs8.Fields(K).Value

                            End If
                        Else
                            If Rs2.Fields(K).Type = 202 Then
                                Rs2.Fields(K).Value = ""
                            Else
                                Rs2.Fields(K).Value = 0
                            End If
                        End If
                    Next K
                    Rs2.Fields("BATCH").Value = PKTRN
                    Rs2.Update()

                    Rs2.Requery()
                    Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                End If
                ' Rs8 is closed on both paths once it has served as a template.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"

            Else
                ' The row already exists, so its null fields are replaced in place and saved, and
                ' later reads of Rs2 get "" or 0 instead of DBNull.
                For K As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(K).Value) = True Then
                        If Rs2.Fields(K).Type = 202 Then
                            Rs2.Fields(K).Value = ""
                        Else
                            Rs2.Fields(K).Value = 0
                        End If
                    End If
                Next K
                Rs2.Update()
            End If

        Else
            PKNO = PKNO

            ' The combined-order data lives in CMBMORE.MDB under PkDir rather than OperDir. Here a
            ' missing row is built only from PIRECORD.MDB.
            Call AdoCmbMore()
            Mdb2 = PkDir + "CMBMORE.MDB;"
            Conn2 = New ADODB.ConnectionClass
            Rs2 = New ADODB.RecordsetClass
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                Mdb2 & "Jet OLEDB:Database Password=" & _
                PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            SqlString2 = "PIRECORD"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp2 = "Y"
            Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                Call AdoPiRcFile()
                Mdb9 = OperDir + "PIRECORD.MDB;"
                Conn9 = New ADODB.ConnectionClass
                Rs9 = New ADODB.RecordsetClass
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                    Mdb9 & "Jet OLEDB:Database Password=" & _
                    PSWD & ";")
                Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString9 = "PIRECORD"
                Rs9.Index = "PINUMBER"
                Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOp9 = "Y"
                Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

                If Not Rs9.EOF Then
                    Rs2.AddNew()
                    ' There is no fill-in loop here, so Rs2 fields with no counterpart in Rs9 keep
                    ' whatever AddNew gives them.
                    For K As Integer = 0 To Rs9.Fields.Count - 1
                        If Rs9.Fields(K).Name = Rs2.Fields(K).Name Then
                            If IsDBNull(Rs9.Fields(K).Value) = True Then
                                If Rs2.Fields(K).Type = 202 Then
                                    Rs2.Fields(K).Value = ""
                                Else
                                    Rs2.Fields(K).Value = 0
                                End If


                            Else
                                Rs2.Fields(K).Value = Rs9.Fields(K).Value

                            End If
                        Else
                            If Rs2.Fields(K).Type = 202 Then
                                Rs2.Fields(K).Value = ""
                            Else
                                Rs2.Fields(K).Value = 0
                            End If
                        End If
                    Next K
                    Rs2.Fields("BATCH").Value = PKTRN
                    Rs2.Update()
                    Rs9.Close()
                    Conn9.Close()
                    RsOp9 = "N"
                    Rs2.Requery()

                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                Else
                    MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                    End
                End If
            Else
                ' An existing row is only requeried and found again; unlike the other branch, its
                ' nulls are not replaced.
                Rs2.Requery()

                Rs2.Index = "PINUMBER"
                Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
            End If
        End If
        ' Runs on every path and clears the boxes Text40 through Text429.
        For K9 As Integer = 0 To 29
            Controls("Text4" & K9).Text = CStr(0)
        Next K9
    End Sub
    ''' <summary>
    ''' Opens the PIRECORD table of PIMORE2.MDB on Rs20 for Seek on the PINUMBER index. AdoPiMore2
    ''' runs first, and Rs20 is left open, with no current row chosen, for the caller to seek and
    ''' close.
    ''' </summary>
    Sub OpenPimore2File()
        Call AdoPiMore2()
        Mdb20 = OperDir + "PIMORE2.MDB;"
        Conn20 = New ADODB.ConnectionClass
        Rs20 = New ADODB.RecordsetClass
        Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
            Mdb20 & "Jet OLEDB:Database Password=" & _
            PSWD & ";")
        Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs20.Index = "PINUMBER"
        SqlString20 = "PIRECORD"
        Rs20.Open(SqlString20, Conn20, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp20 = "Y"
    End Sub
End Class
