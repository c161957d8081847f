' Handles Enter and PageDown in two text boxes, and what it does depends on the mode held in
' Para2. In ADVISEADD mode, Enter moves focus back and forth between the boxes. PageDown checks
' the P/I number in Rs2, then opens that P/I's own Jet database and reads its factory rows. For
' each factory it builds one Rs1 row from factory details (Rs16, Rs8) and the contact details in
' Text21–Text29. In ADVISEXLS and ADVISEPRT modes, Enter with a P/I number adds rows to Rs6, and
' Enter on an empty box sends the collected Rs6 rows to export or print. PINO, MFA, T1 and the
' recordsets are shared, form-level state.
Imports ADODB
Imports Microsoft.VisualBasic
Imports System.Math
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an order number. It is first taken from the P/I's Rs2 row, then replaced for each
    ''' factory by Rs16's ODRNBR (or "" if none), and the current value is what gets written into
    ''' Rs1.
    ''' </summary>
    Dim MODR As String
    ''' <summary>
    ''' Set to "Y" or "N" from the reprint Yes/No prompt, just before AdviseToPrint is called.
    ''' </summary>
    Dim PCHK As String

    ''' <summary>
    ''' Both Text20 and Text21 raise this handler, so the sender is never checked; only Para2 and
    ''' the key pressed decide what happens.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text21.KeyDown, Text20.KeyDown
        T1 = T1
        If Para2 = "ADVISEADD" Then
            If e.KeyCode = Keys.Return Then
                ' T1 tracks which box should get focus next. For example, T1 = 0 sends focus to
                ' Text21 and sets T1 = 1, and the next Enter goes back to Text20 with T1 = 0.
                If T1 = 0 Then
                    Text21.Focus()
                    T1 = 1
                ElseIf T1 = 1 Then
                    Text20.Focus()
                    T1 = 0
                End If
            End If
            ' Keys.Next is the PageDown key, which commits the P/I entered in Text20.
            If e.KeyCode = Keys.Next Then
                If Trim(Text20.Text) = "" Then
                    MsgBox("P/I 編號欄不能空白 !!!")
                    FormReNew()
                Else
                    PINO = Trim(Text20.Text)
                    ' Requery refreshes the recordset before the indexed Seek; after a Seek, EOF
                    ' means no row matched PINO.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(PINO)
                    If Rs2.EOF Then
                        MsgBox("系統中沒有 " & PINO & " 這張 P/I, 你可能輸錯好碼了 !!! ")
                        FormReNew()
                    ElseIf Trim(Rs2.Fields("PUMRK").Value) = "" Then
                        MsgBox("這份 P/I 還沒下過單, 不用催貨 !!!")
                        FormReNew()
                    Else
                        MODR = Rs2.Fields("ODRNBR").Value
                        MODDT = Rs2.Fields("ODRDTE").Value
                        MDLDT = Rs2.Fields("DELDTE").Value
                        ' OpenRs16 and AdoPiFile run before the per-P/I database is opened, and
                        ' Rs16 is searched later in the factory loop.
                        OpenRs16()
                        AdoPiFile()
                        Mdb11 = OPIDIR & PINO & ".MDB;"
                        SqlString11 = "TABLE1"
                        Conn11 = New ADODB.Connection
                        Rs11 = New ADODB.Recordset
                        ' Opens the per-P/I file through the Jet 4.0 OLE DB provider, using the
                        ' database password in PSWD.
                        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        ' A server-side cursor, a keyset cursor and adCmdTableDirect on TABLE1 are
                        ' what ADO needs for the Index property and Seek, so Rs11 can be read in
                        ' FCTY index order.
                        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs11.Index = "FCTY"
                        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        ' RsOp11 marks Rs11 as open; it is set back to "N" after Rs11 and Conn11
                        ' are closed.
                        RsOp11 = "Y"
                        ' This guard keeps MoveFirst from running on an empty table. With no rows,
                        ' nothing is written, but the "added" message and the form reset still
                        ' follow.
                        If Rs11.RecordCount > 0 Then
                            ' Text21 holds a code that is looked up in Rs8, and the result fills
                            ' Text22–Text29. These fields are cleared when the code is blank or
                            ' not found, and every factory row written below copies them into the
                            ' WS* fields.
                            If Trim(Text21.Text) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(Text21.Text)
                                If Rs8.EOF = False Then
                                    Dim ai As Int32
                                    ' Replaces each NULL field in the found row with "" (ADO type
                                    ' 202, adVarWChar) or 0 (any other type) and saves the row.
                                    ' This lets the .Value-to-Text assignments below work without
                                    ' meeting DBNull.
                                    For ai = 0 To Rs8.Fields.Count - 1
                                        If IsDBNull(Rs8.Fields(ai).Value) Then
                                            If Rs8.Fields(ai).Type = 202 Then
                                                Rs8.Fields(ai).Value = ""
                                            Else
                                                Rs8.Fields(ai).Value = 0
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
                                    Text22.Text = ""
                                    Text23.Text = ""
                                    Text24.Text = ""
                                    Text25.Text = ""
                                    Text26.Text = ""
                                    Text27.Text = ""
                                    Text28.Text = ""
                                    Text29.Text = ""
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
                            End If
                            ' Requery and MoveFirst restart the walk at the first factory in FCTY
                            ' order.
                            Rs11.Requery()
                            Rs11.Index = "FCTY"
                            Rs11.MoveFirst()
                            Do While Rs11.EOF = False
                                ' Rows with a blank FCTY are skipped, but the MoveNext at the end
                                ' of the loop still runs, so the loop keeps moving.
                                If Trim(Rs11.Fields("FCTY").Value) <> "" Then
                                    MFA = Rs11.Fields("FCTY").Value
                                    Rs16.Requery()
                                    Rs16.Index = "CODE"
                                    ' Looks up the factory code in Rs16 to get that factory's
                                    ' order number; if there is no match, MODR becomes "".
                                    Rs16.Seek(MFA)
                                    If Rs16.EOF = False Then
                                        Dim ai As Int32
                                        For ai = 0 To Rs16.Fields.Count - 1
                                            If IsDBNull(Rs16.Fields(ai).Value) Then
                                                If Rs16.Fields(ai).Type = 202 Then
                                                    Rs16.Fields(ai).Value = ""
                                                Else
                                                    Rs16.Fields(ai).Value = 0
                                                End If
                                                Rs16.Update()
                                            End If
                                        Next
                                        MODR = Rs16.Fields("ODRNBR").Value
                                    Else
                                        MODR = ""
                                    End If
                                    ' Looks up the same factory code in Rs8 and fills
                                    ' Text210–Text217, which are then copied into the Rs1 row. If
                                    ' nothing matches, these fields are blanked, so a missing
                                    ' factory is stored with empty details.
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(MFA)
                                    If Rs8.EOF = False Then
                                        Dim ai As Int32
                                        For ai = 0 To Rs8.Fields.Count - 1
                                            If IsDBNull(Rs8.Fields(ai).Value) Then
                                                If Rs8.Fields(ai).Type = 202 Then
                                                    Rs8.Fields(ai).Value = ""
                                                Else
                                                    Rs8.Fields(ai).Value = 0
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
                                    Rs1.Index = "PINUMBER"
                                    ' The PINUMBER index on Rs1 is searched with the pair (P/I,
                                    ' factory), so there is one row per factory of a P/I. Running
                                    ' this again for the same P/I updates the existing rows
                                    ' instead of adding duplicates.
                                    Rs1.Seek(New Object() {PINO, MFA})
                                    If Rs1.EOF Then
                                        ' Each field of the new row is first set to "" or 0 by
                                        ' type, so fields not written below are stored as empty
                                        ' values instead of NULL.
                                        Rs1.AddNew()
                                        Dim ai As Int32
                                        For ai = 0 To Rs1.Fields.Count - 1
                                            If Rs1.Fields(ai).Type = 202 Then
                                                Rs1.Fields(ai).Value = ""
                                            Else
                                                Rs1.Fields(ai).Value = 0
                                            End If
                                        Next
                                        Rs1.Fields("PINUMBER").Value = PINO
                                        Rs1.Fields("ODRNBR").Value = MODR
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
                                        Rs1.Fields("WSCODE").Value = Text21.Text
                                        Rs1.Fields("WSNAME").Value = Text22.Text
                                        Rs1.Fields("WSSNME").Value = Text23.Text
                                        Rs1.Fields("WSADD1").Value = Text24.Text
                                        Rs1.Fields("WSADD2").Value = Text25.Text
                                        Rs1.Fields("WSATN").Value = Text26.Text
                                        Rs1.Fields("WSTEL1").Value = Text27.Text
                                        Rs1.Fields("WSFAX1").Value = Text28.Text
                                        Rs1.Fields("WSEMAIL1").Value = Text29.Text
                                        Rs1.Update()
                                    Else
                                        ' This is the update path for an existing (P/I, factory)
                                        ' row. It writes the same fields as the insert path but
                                        ' skips the default-filling step.
                                        Rs1.Fields("PINUMBER").Value = PINO
                                        Rs1.Fields("ODRNBR").Value = MODR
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
                                        Rs1.Fields("WSCODE").Value = Text21.Text
                                        Rs1.Fields("WSNAME").Value = Text22.Text
                                        Rs1.Fields("WSSNME").Value = Text23.Text
                                        Rs1.Fields("WSADD1").Value = Text24.Text
                                        Rs1.Fields("WSADD2").Value = Text25.Text
                                        Rs1.Fields("WSATN").Value = Text26.Text
                                        Rs1.Fields("WSTEL1").Value = Text27.Text
                                        Rs1.Fields("WSFAX1").Value = Text28.Text
                                        Rs1.Fields("WSEMAIL1").Value = Text29.Text
                                        Rs1.Update()
                                    End If
                                End If
                                Rs11.MoveNext()
                            Loop
                        End If
                        ' Closes the per-P/I database after the loop, whether or not any factory
                        ' rows were found.
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                        MsgBox("此張 P/I 已經加到出貨通知檔中了 !!!! 請點確定繼續 !!")
                        FormReNew()
                    End If
                End If
            End If
        End If

        ' Both export and print modes share this branch. Enter with a P/I number adds it to the
        ' Rs6 work table, and Enter on an empty box processes everything already collected.
        If Para2 = "ADVISEXLS" Or Para2 = "ADVISEPRT" Then
            If e.KeyCode = Keys.Return Then
                If Trim(Text20.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "PINUMBER"
                    ' Seeks with only the P/I number. If there is a match, the cursor is on a row
                    ' of that P/I, and the loop below walks forward from there.
                    Rs1.Seek(Text20.Text)
                    If Rs1.EOF Then
                        MsgBox("出貨通知檔中沒有此張 P/I, 你沒將 P/I 灌進來或輸錯號碼 !")
                    Else
                        PINO = Rs1.Fields("PINUMBER").Value
                        ' With OptKind0 checked, each Rs1 row of this P/I is copied into Rs6 field
                        ' by field by position. This needs Rs6 to have the same fields in the same
                        ' order as Rs1.
                        If OptKind0.Checked = True Then
                            Do While Rs1.EOF = False
                                ' This only works because rows are stored in index order, so one
                                ' P/I's rows sit next to each other. At the first row with another
                                ' P/I, MoveLast followed by MoveNext puts the cursor at EOF to end
                                ' the loop.
                                If Trim(Rs1.Fields("PINUMBER").Value) = Trim(PINO) Then
                                    Rs6.AddNew()
                                    Dim ai As Int32
                                    For ai = 0 To Rs6.Fields.Count - 1
                                        Rs6.Fields(ai).Value = Rs1.Fields(ai).Value
                                    Next
                                    Rs6.Update()
                                    Rs1.MoveNext()
                                Else
                                    Rs1.MoveLast()
                                    Rs1.MoveNext()
                                End If
                            Loop
                        Else
                            ' Without OptKind0, Rs6 gets one stub row holding only PINUMBER, with
                            ' other fields set to "" or 0 by type. The Seek stops a second stub
                            ' from being added for the same P/I.
                            Rs6.Requery()
                            Rs6.Index = "PINUMBER"
                            Rs6.Seek(PINO)
                            If Rs6.EOF = True Then
                                Rs6.AddNew()
                                Dim ai As Int32
                                For ai = 0 To Rs6.Fields.Count - 1
                                    If Rs6.Fields(ai).Type = 202 Then
                                        Rs6.Fields(ai).Value = ""
                                    Else
                                        Rs6.Fields(ai).Value = 0
                                    End If
                                Next
                                Rs6.Fields("PINUMBER").Value = PINO
                                Rs6.Update()
                            End If
                        End If
                        MsgBox(" P/I " & PINO & " 已加入催貨通知了!!!")
                        DeliveryListDoKinds()
                    End If
                Else
                    ' Enter on an empty Text20 means the user is finished, and it needs at least
                    ' one row in Rs6; otherwise the user is told no P/I was chosen and the form is
                    ' reset.
                    If Rs6.RecordCount = 0 Then
                        MsgBox("你沒有選任何一張 P/I 催貨 !!!!")
                        FormReNew()
                    Else
                        If Para2 = "ADVISEXLS" Then
                            ' The export routine follows OptKind0, which matches how Rs6 was
                            ' filled: combined full copies of the rows, or stub rows per P/I.
                            If OptKind0.Checked = True Then
                                AdviseToExcelCmb()
                            Else
                                AdviseToExcel()
                            End If
                        End If
                        If Para2 = "ADVISEPRT" Then
                            ' Asks whether factories that already had a notice printed should be
                            ' printed again. The answer goes into PCHK, and FSTPRT is set to "Y"
                            ' before AdviseToPrint runs.
                            MsgResponse = MsgBox("以前有印過出貨通知的工廠是否再印一次 ! [Y] 再印一次,  [N] 不印 !", MsgBoxStyle.YesNo)
                            If MsgResponse = MsgBoxResult.Yes Then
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
