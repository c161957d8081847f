' Handles Enter and PageDown in two key boxes of a form whose mode is picked by Para2. In
' ADVISEADD mode, PageDown takes the P/I number from Text20 and checks it in Rs2. It then opens
' that P/I's own order-account and P/I Jet databases. For every factory listed in the P/I file, it
' adds or overwrites one Rs1 row keyed by P/I number and factory, filled from Rs8 and from the
' code typed in Text21. In ADVISEXLS and ADVISEPRT modes, Enter with a P/I number queues it in
' Rs6, and Enter on an empty box sends the queued list to Excel or to the printer. Rs1, Rs2 and
' Rs8 must already be open with the indexes used here, while the PageDown path assigns new Rs6 and
' Conn6 objects and closes them before it returns.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the reprint answer, Y or N. It is set only in print mode, just before AdviseToPrint is
    ''' called, and nowhere else in this code.
    ''' </summary>
    Dim PCHK As String

    ''' <summary>
    ''' Bound to both Text20 and Text21, so the same code runs whichever box has focus. The two
    ''' Para2 blocks test values that exclude each other, so at most one of them acts on a key.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text21.KeyDown, Text20.KeyDown
        T1 = T1
        If Para2 = "ADVISEADD" Then

            ' Enter only moves focus: T1 0 sends it to Text21 and T1 1 sends it back to Text20.
            ' Any other value leaves focus where it is, and nothing is saved on Enter in this
            ' mode.
            If e.KeyCode = Keys.Enter Then
                If T1 = 0 Then
                    Text21.Focus()
                End If
                If T1 = 1 Then
                    Text20.Focus()
                End If
            End If

            ' PageDown is the commit key, and every way out of it, whether an error or success,
            ' ends with FormReNew.
            If e.KeyCode = Keys.PageDown Then
                If Trim(Text20.Text) = "" Then
                    MsgBox("P/I 編號欄不能空白 !!!")
                    FormReNew()
                Else
                    PINO = Trim(Text20.Text)
                    ' Requery refreshes Rs2 before the seek so that a P/I added since it was
                    ' opened can be found. EOF after the Seek means there is no exact match on the
                    ' P/I number.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF Then
                        MsgBox("系統中沒有 " & PINO & " 這張 P/I, 你可能輸錯好碼了 !!! ")
                        FormReNew()
                    Else
                        ' A blank PUMRK is taken to mean no order has been placed for this P/I, so
                        ' no reminder rows are built.
                        If Trim(Rs2.Fields("PUMRK").Value) = "" Then
                            MsgBox("這份 P/I 還沒下過單, 不用催貨 !!!")
                            FormReNew()
                        Else
                            ' The order number, order date and delivery date read from Rs2 are
                            ' written into each Rs1 row below. The order number is only a
                            ' fallback, used when Text221 stays blank.
                            MODR = Rs2.Fields("ODRNBR").Value
                            MODDT = Rs2.Fields("ODRDTE").Value
                            MDLDT = Rs2.Fields("DELDTE").Value
                            TODES = "ODR"
                            '' --------- AdoOdrAcnt Start --------
                            AdoOdrAcnt()
                            '' --------- AdoOdrAcnt End --------

                            Conn6 = New ADODB.ConnectionClass                 '' 開啟連接 SQL
                            Rs6 = New ADODB.RecordsetClass                    '' 開啟 RECORDSET
                            ' Each P/I has its own database file named after the P/I number. The
                            ' path variable ends in a semicolon, which closes the Data Source
                            ' clause before the password clause.
                            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"
                            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                       Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
                            ' Seek needs a server-side cursor opened with adCmdTableDirect and an
                            ' index set, so each recordset here is opened on the table directly
                            ' and not through a query.
                            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs6.Index = "CODE"
                            SqlString6 = "TABLE1"
                            Rs6.Open(SqlString6, Conn6, _
                                     ADODB.CursorTypeEnum.adOpenKeyset, _
                                     ADODB.LockTypeEnum.adLockOptimistic, _
                                     ADODB.CommandTypeEnum.adCmdTableDirect)
                            ' RsOp6 and RsOp11 mark the two per-P/I recordsets as open. They go
                            ' back to N only after the closes at the end of this path.
                            RsOp6 = "Y"

                            '' --------- AdoPiFile Start --------
                            AdoPiFile()
                            '' --------- AdoPiFile End --------

                            Mdb11 = OPIDIR & PINO & ".MDB;"
                            SqlString11 = "TABLE1"
                            Conn11 = New ADODB.ConnectionClass                    '' 開啟連接 SQL
                            Rs11 = New ADODB.RecordsetClass                       '' 開啟 RECORDSET
                            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                        Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs11.Index = "FCTY"
                            Rs11.Open(SqlString11, Conn11, _
                                     ADODB.CursorTypeEnum.adOpenKeyset, _
                                     ADODB.LockTypeEnum.adLockOptimistic, _
                                     ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp11 = "Y"

                            ' With no rows in the P/I file, nothing is written to Rs1, but both
                            ' connections are still closed and the success message is still shown.
                            If Rs11.RecordCount > 0 Then

                                ' The code in Text21 is looked up in Rs8 and Rs6 through their
                                ' CODE index. When Text21 is blank, all its detail boxes are
                                ' cleared and Text222 is set to 0.
                                If Trim(Text21.Text) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(Text21.Text, ADODB.SeekEnum.adSeekFirstEQ)
                                    If Not Rs8.EOF Then
                                        For i = 0 To Rs8.Fields.Count - 1
                                            ' Each null field in the found row is replaced in the
                                            ' table itself and saved with Update: an empty string
                                            ' for type 202 (adVarWChar) and 0 for every other
                                            ' type. Without this, moving a null into a Text
                                            ' property would fail, because DBNull does not convert
                                            ' to String.
                                            If IsDBNull(Rs8.Fields(i).Value) Then
                                                If Rs8.Fields(i).Type = 202 Then
                                                    Rs8.Fields(i).Value = ""
                                                Else
                                                    Rs8.Fields(i).Value = 0
                                                End If
                                                Rs8.Update()
                                            End If
                                        Next

                                        Text22.Text = Rs8.Fields("NAME").Value
                                        Text23.Text = Rs8.Fields("SNME").Value
                                        Text24.Text = Rs8.Fields("ADD1").Value
                                        Text25.Text = Rs8.Fields("ADD2").Value
                                        Text26.Text = Rs8.Fields("OPER").Value
                                        Text27.Text = Rs8.Fields("TEL1").Value
                                        Text28.Text = Rs8.Fields("FAX1").Value
                                        Text29.Text = Rs8.Fields("EMAIL1").Value
                                    Else
                                        ' When there is no match, the boxes are cleared so that
                                        ' details from an earlier P/I are not copied into the new
                                        ' rows.
                                        Text22.Text = ""
                                        Text23.Text = ""
                                        Text24.Text = ""
                                        Text25.Text = ""
                                        Text26.Text = ""
                                        Text27.Text = ""
                                        Text28.Text = ""
                                        Text29.Text = ""
                                    End If

                                    Rs6.Requery()
                                    Rs6.Index = "CODE"
                                    Rs6.Seek(Text21.Text, ADODB.SeekEnum.adSeekFirstEQ)
                                    If Not Rs6.EOF Then
                                        For i = 0 To Rs6.Fields.Count - 1
                                            If IsDBNull(Rs6.Fields(i).Value) Then
                                                If Rs6.Fields(i).Type = 202 Then
                                                    Rs6.Fields(i).Value = ""
                                                Else
                                                    Rs6.Fields(i).Value = 0
                                                End If
                                                Rs6.Update()
                                            End If
                                        Next

                                        ' A non-blank ODRNBR found here takes the place of MODR
                                        ' when the Rs1 rows are written below.
                                        Text221.Text = Rs6.Fields("ODRNBR").Value
                                        Text222.Text = Rs6.Fields("DELDTE").Value
                                    Else
                                        Text221.Text = ""
                                        ' The number 0 shows as the text 0 in the delivery-date
                                        ' box, and it is also what a blank code leaves there.
                                        Text222.Text = 0
                                    End If

                                Else
                                    Text22.Text = ""
                                    Text23.Text = ""
                                    Text24.Text = ""
                                    Text25.Text = ""
                                    Text26.Text = ""
                                    Text27.Text = ""
                                    Text28.Text = ""
                                    Text29.Text = ""
                                    Text221.Text = ""
                                    Text222.Text = 0
                                End If

                                ' Walks every row of the P/I file. Rows whose FCTY is null or
                                ' blank are skipped, and each remaining factory code is looked up
                                ' in Rs8 and written to Rs1.
                                Rs11.Requery()
                                Rs11.Index = "FCTY"
                                Rs11.MoveFirst()
                                Do While Not Rs11.EOF
                                    If Not IsDBNull(Rs11.Fields("FCTY").Value) AndAlso Trim(Rs11.Fields("FCTY").Value) <> "" Then
                                        MFA = Rs11.Fields("FCTY").Value
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        Rs8.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                                        If Not Rs8.EOF Then
                                            For i = 0 To Rs8.Fields.Count - 1
                                                If IsDBNull(Rs8.Fields(i).Value) Then
                                                    If Rs8.Fields(i).Type = 202 Then
                                                        Rs8.Fields(i).Value = ""
                                                    Else
                                                        Rs8.Fields(i).Value = 0
                                                    End If
                                                    Rs8.Update()
                                                End If
                                            Next

                                            Text210.Text = Rs8.Fields("CODE").Value
                                            Text211.Text = Rs8.Fields("NAME").Value
                                            Text212.Text = Rs8.Fields("SNME").Value
                                            Text213.Text = Rs8.Fields("ADD1").Value
                                            Text214.Text = Rs8.Fields("ADD2").Value
                                            Text215.Text = Rs8.Fields("TEL1").Value
                                            Text216.Text = Rs8.Fields("FAX1").Value
                                            Text217.Text = Rs8.Fields("EMAIL1").Value
                                        Else
                                            ' When the factory code is not in Rs8, its boxes are
                                            ' cleared. The Rs1 row is then still written under
                                            ' MFA, but with blank name, address and contact
                                            ' fields.
                                            Text210.Text = ""
                                            Text211.Text = ""
                                            Text212.Text = ""
                                            Text213.Text = ""
                                            Text214.Text = ""
                                            Text215.Text = ""
                                            Text216.Text = ""
                                            Text217.Text = ""
                                        End If

                                        Rs1.Requery()
                                        Rs1.Index = "PINUMBER"                                    '' 開啟 INDEX

                                        ' The PINUMBER index is sought with two values, P/I number
                                        ' then factory, and a row matching both is overwritten
                                        ' rather than added again. If the P/I file lists the same
                                        ' factory twice, the second pass finds the row the first
                                        ' pass wrote.
                                        Rs1.Seek(New Object() {PINO, MFA}, ADODB.SeekEnum.adSeekFirstEQ)
                                        If Rs1.EOF Then
                                            Rs1.AddNew()
                                            ' A new row first gets a default in every field, an
                                            ' empty string for type 202 and 0 otherwise, so
                                            ' columns not set below are not left null.
                                            For i = 0 To Rs1.Fields.Count - 1
                                                If Rs1.Fields(i).Type = 202 Then
                                                    Rs1.Fields(i).Value = ""
                                                Else
                                                    Rs1.Fields(i).Value = 0
                                                End If
                                            Next
                                            Rs1.Fields("PINUMBER").Value = PINO
                                            ' Example: if Text221 shows 123 from the order-account
                                            ' row, ODRNBR becomes 123. If Text221 is blank, the
                                            ' order number taken from Rs2 is used.
                                            If Trim(Text221.Text) <> "" Then
                                                Rs1.Fields("ODRNBR").Value = Text221.Text
                                            Else
                                                Rs1.Fields("ODRNBR").Value = MODR
                                            End If
                                            Rs1.Fields("ODRDTE").Value = MODDT
                                            Rs1.Fields("DELDTE").Value = MDLDT
                                            Rs1.Fields("FCTY").Value = MFA
                                            Rs1.Fields("FCTYSNME").Value = Text212.Text
                                            Rs1.Fields("NAME").Value = Text211.Text
                                            Rs1.Fields("ADD1").Value = Text213.Text
                                            Rs1.Fields("ADD2").Value = Text214.Text
                                            BB1 = Len(Rs1.Fields("TEL1").Value)
                                            Rs1.Fields("TEL1").Value = Text215.Text
                                            AA1 = Len(Rs1.Fields("FAX1").Value)
                                            CC1 = Text216.Text
                                            Rs1.Fields("FAX1").Value = Text216.Text
                                            Rs1.Fields("EMAIL1").Value = Text217.Text
                                            ' The Text21 code and its Rs8 details are copied into
                                            ' every factory row of this P/I, so all of that P/I's
                                            ' factories carry the same WS fields.
                                            Rs1.Fields("WSCODE").Value = Text21.Text              '' WS Code
                                            Rs1.Fields("WSNAME").Value = Text22.Text              '' WS NAME
                                            Rs1.Fields("WSSNME").Value = Text23.Text              '' WS SNME
                                            Rs1.Fields("WSADD1").Value = Text24.Text              '' WS ADD1
                                            Rs1.Fields("WSADD2").Value = Text25.Text              '' WS ADD2
                                            Rs1.Fields("WSATN").Value = Text26.Text              '' WS ATTN:
                                            Rs1.Fields("WSTEL1").Value = Text27.Text              '' WS TELL
                                            Rs1.Fields("WSFAX1").Value = Text28.Text              '' WS FAX
                                            Rs1.Fields("WSEMAIL1").Value = Text29.Text              '' WS EMAIL
                                            Rs1.Update()
                                        Else
                                            ' For an existing row the same fields are assigned as
                                            ' for a new one, but other columns are not reset to
                                            ' defaults, so they keep their stored values.
                                            Rs1.Fields("PINUMBER").Value = PINO
                                            If Trim(Text221.Text) <> "" Then
                                                Rs1.Fields("ODRNBR").Value = Text221.Text
                                            Else
                                                Rs1.Fields("ODRNBR").Value = MODR
                                            End If
                                            Rs1.Fields("ODRDTE").Value = MODDT
                                            Rs1.Fields("DELDTE").Value = MDLDT
                                            Rs1.Fields("FCTY").Value = MFA
                                            Rs1.Fields("FCTYSNME").Value = Text212.Text
                                            Rs1.Fields("NAME").Value = Text211.Text
                                            Rs1.Fields("ADD1").Value = Text213.Text
                                            Rs1.Fields("ADD2").Value = Text214.Text
                                            Rs1.Fields("TEL1").Value = Text215.Text
                                            Rs1.Fields("FAX1").Value = Text216.Text
                                            Rs1.Fields("EMAIL1").Value = Text217.Text
                                            Rs1.Fields("WSCODE").Value = Text21.Text              '' WS Code
                                            Rs1.Fields("WSNAME").Value = Text22.Text              '' WS NAME
                                            Rs1.Fields("WSSNME").Value = Text23.Text              '' WS SNME
                                            Rs1.Fields("WSADD1").Value = Text24.Text              '' WS ADD1
                                            Rs1.Fields("WSADD2").Value = Text25.Text              '' WS ADD2
                                            Rs1.Fields("WSATN").Value = Text26.Text              '' WS ATTN:
                                            Rs1.Fields("WSTEL1").Value = Text27.Text              '' WS TELL
                                            Rs1.Fields("WSFAX1").Value = Text28.Text              '' WS FAX
                                            Rs1.Fields("WSEMAIL1").Value = Text29.Text              '' WS EMAIL
                                            Rs1.Update()
                                        End If
                                    End If

                                    ' MoveNext sits outside the FCTY test, so skipped rows still
                                    ' move the loop forward and it reaches EOF.
                                    Rs11.MoveNext()
                                Loop
                            End If

                            ' Both per-P/I databases are closed before the success message and
                            ' FormReNew.
                            Rs11.Close()
                            Conn11.Close()
                            RsOp11 = "N"
                            Rs6.Close()
                            Conn6.Close()
                            RsOp6 = "N"
                            MsgBox("此張 P/I 已經加到出貨通知檔中了 !!!! 請點確定繼續 !!")
                            FormReNew()
                        End If
                    End If
                End If
            End If

        End If

        ' In the report modes, Enter with a P/I number adds it to the Rs6 list. Enter on an empty
        ' Text20 acts on the list built so far.
        If Para2 = "ADVISEXLS" Or Para2 = "ADVISEPRT" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(Text20.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "PINUMBER"
                    ' The P/I must already be in Rs1, the recordset the ADVISEADD path writes to.
                    ' If it is not there, the user is told and it cannot be queued.
                    Rs1.Seek(Trim(Text20.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF Then
                        MsgBox("出貨通知檔中沒有此張 P/I, 你沒將 P/I 灌進來或輸錯號碼 !")
                    Else
                        ' PINO is taken from the stored Rs1 row, not from the text box.
                        PINO = Rs1.Fields("PINUMBER").Value

                        Rs6.Requery()
                        Rs6.Index = "PINUMBER"
                        Rs6.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                        ' Only a P/I that is absent gets a new Rs6 row, with every field defaulted
                        ' and PINUMBER set. Entering the same P/I twice therefore queues it once,
                        ' though the confirmation is shown both times.
                        If Rs6.EOF Then
                            Rs6.AddNew()
                            For i = 0 To Rs6.Fields.Count - 1
                                If Rs6.Fields(i).Type = 202 Then
                                    Rs6.Fields(i).Value = ""
                                Else
                                    Rs6.Fields(i).Value = 0
                                End If
                            Next
                            Rs6.Fields("PINUMBER").Value = PINO
                            Rs6.Update()
                        End If
                        MsgBox(" P/I " & PINO & " 已加入催貨通知了!!!")
                        ' DeliveryListDoKinds runs after each Enter that finds the P/I in Rs1,
                        ' whether or not a new Rs6 row was added.
                        DeliveryListDoKinds()
                    End If
                Else
                    ' An empty Rs6 means no P/I has been queued, so neither the Excel nor the
                    ' print output runs.
                    If Rs6.RecordCount = 0 Then
                        MsgBox("你沒有選任何一張 P/I 催貨 !!!!")
                        FormReNew()
                    Else
                        If Para2 = "ADVISEXLS" Then
                            AdviseToExcel()
                        End If
                        If Para2 = "ADVISEPRT" Then
                            ' The user's answer is kept in PCHK as Y or N, and FSTPRT is set to Y;
                            ' both are set before AdviseToPrint is called.
                            MsgResponse = MsgBox("以前有印過出貨通知的工廠是否再印一次 ! [Y] 再印一次,  [N] 不印 !", MsgBoxStyle.YesNo)
                            If MsgResponse = vbYes Then
                                PCHK = "Y"
                            Else
                                PCHK = "N"
                            End If
                            FSTPRT = "Y"
                            AdviseToPrint()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
