' Opens the PIRECORD table for this form and lets the user page through it, or through an item
' recordset, by typing a key into search boxes. CallPiQtRcdFile prepares Rs2, first running a
' structure conversion when PiRcChange asks for one, and records in Rs2None whether the table is
' empty. The key handlers seek the typed value in Rs2 or Rs1, store the nearest key in
' PageBeginItem (and PageBgnRec), then clear DGd1 and call a show routine. T1 holds the index of
' the active box and is shared by the click, navigation and search handlers; the return button
' closes the recordsets and hands control back to EXPALL.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Sub CallPiQtRcdFile()

        Call CallCstmList()

        ' Any GoVer other than LOCAL or AZURE gets its own Jet connection Conn2 built here; those
        ' two values open Rs2 on TempConn from CheckDbConnecting instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Call AdoPiRcFile()
            ' DontDoNow is set only inside this block; when no change is pending it keeps whatever
            ' value it had before, which is why the return handler resets it to empty.
            If PiRcChange = "Y" Then
                ' ENT and PRO case types run the conversion without asking; every other case type
                ' must confirm, and answering No sets DontDoNow to Y so the table is neither
                ' opened nor positioned below.
                If CaseType <> "ENT" And CaseType <> "PRO" Then
                    MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.No Then
                        DontDoNow = "Y"
                    Else
                        DontDoNow = "N"
                        Call PiRcOldToNew()
                    End If
                Else
                    DontDoNow = "N"
                    Call PiRcOldToNew()
                End If
            End If
            If DontDoNow <> "Y" Then
                Call AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                ' The Jet 4.0 provider opens the file with the database password in PSWD; Mdb2
                ' already ends in a semicolon, so the password attribute follows it directly.
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                ' A server-side cursor and the PINUMBER index are set before Open because the key
                ' handlers position Rs2 with Seek, which needs both.
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, 1, 3, 512)
                ' RsOp2 records that Rs2 has been opened.
                RsOp2 = "Y"
            End If
        ElseIf GoVer = "LOCAL" Or GoVer = "AZURE" Then
            TempMdb = OperDir & "PIRECORD.MDB"
            TempSqlStr = "PIRECORD"
            ' Dir returns an empty name when the file is missing, so AdoPiRcFile runs only when
            ' PIRECORD.MDB is absent; in this branch an existing file is opened as is, with no
            ' PiRcChange check.
            If Trim(Dir(TempMdb, vbNormal)) = "" Then
                Call AdoPiRcFile()
            End If
            Me.Text = "系統開擋案 1"
            ' Rs2 is opened on TempConn, so CheckDbConnecting must leave that connection open
            ' before the Open call below.
            Call CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempSqlStr, TempConn, 1, 3, 512)
            RsOp2 = "Y"

        End If


        ' When the user postponed the conversion, Rs2 was never opened in the non-local branch, so
        ' MoveFirst is skipped and Rs2None keeps its earlier value.
        If DontDoNow <> "Y" Then
            On Error GoTo PiQtData2Err1
            Rs2.MoveFirst()
PiQtData2Err1:
            ' A successful MoveFirst falls through the label with Err.Number 0; only error 3021
            ' sets Rs2None to Y, and any other outcome leaves it empty.
            If Err.Number = 3021 Then Rs2None = "Y" Else Rs2None = ""
        Else
        End If
    End Sub

    Private Sub CmdReturn0_Click(sender As Object, e As EventArgs) Handles CmdReturn0.Click, CmdReturn1.Click
        ' Only these Para values or PRTFORM CHOITEM let the buttons leave the form; otherwise the
        ' click does nothing.
        If Para = "ODPRNT" Or Para = "ODRPICTURE" Or Para = "FALST" Or PRTFORM = "CHOITEM" Then
            Call CloseRsConn()
            ' Clearing DontDoNow keeps a declined conversion from carrying over to the next
            ' CallPiQtRcdFile call.
            DontDoNow = ""
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub TxtNbr0_Click(sender As Object, e As EventArgs) Handles TxtNbr0.Click
        ' T1 records which TxtNbr box was last clicked; the KeyDown handler uses it, not the
        ' sender, to decide which box to search.
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(sender As Object, e As EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(sender As Object, e As EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(sender As Object, e As EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub
    Private Sub TxtNbr4_Click(sender As Object, e As EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub
    Private Sub TxtNbr0_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr0.KeyDown, TxtNbr1.KeyDown, TxtNbr2.KeyDown, TxtNbr3.KeyDown, TxtNbr4.KeyDown, TxtNbr5.KeyDown
        T1 = T1
        ' TxtNbr4 searches Rs2 by PINUMBER for these Para values; TxtNbr5 searches Rs1 separately
        ' when TxtR1Show is ODITEM, and both checks run on every key press.
        If Para = "ODPRNT" Or Para = "ODRPICTURE" Or Para = "FALST" Or Para = "ODCHOP" Then
            If e.KeyCode = Keys.Enter Then
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then
                        ' Requery refreshes Rs2 before each Seek, and the index is set again after
                        ' it before seeking.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text))
                        If Not Rs2.EOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            ' With no exact match, a Seek for the key at or just before the text
                            ' plus one MoveNext lands on the next higher key. Example: keys P100
                            ' and P110 with input P105 give P110 as PageBeginItem.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' If nothing lies at or before the text, the key at or after it is
                                ' found and MovePrevious tried; landing on BOF steps forward
                                ' again, so the start becomes that found key.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MovePrevious()
                                    If Rs2.BOF Then Rs2.MoveNext()
                                    If Not Rs2.BOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    ' When all three seeks fail PageBeginItem is left unchanged,
                                    ' so the grid is redrawn from the previous start.
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' DGd1 is cleared before each call to the show routine, even after a
                        ' failed search.
                        DGd1.Rows.Clear()
                        Call PiQtRcdShow()
                    End If
                End If
            End If
        End If

        If TxtR1Show = "ODITEM" Then
            ' PageDown triggers the Rs1 search as well, unlike the Rs2 search, which reacts only
            ' to Enter.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                If T1 = 5 Then
                    If Trim(TxtNbr5.Text) <> "" Then
                        ' The index already active on Rs1 picks the search: FCTY seeks the text as
                        ' a string and also records ITMREC in PageBgnRec; any other index switches
                        ' to ITMREC and seeks the text converted with CDbl.
                        If Rs1.Index = "FCTY" Then
                            Rs1.Requery()
                            Rs1.Index = "FCTY"
                            Rs1.Seek(Trim(TxtNbr5.Text))
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("FCTY").Value
                                PageBgnRec = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery()
                                Rs1.Index = "FCTY"
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        PageBgnRec = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的工廠 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBgnRec = PageBgnRec
                                    End If

                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "FCTY"
                                    Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MovePrevious()
                                        If Rs1.BOF Then Rs1.MoveNext()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("FCTY").Value
                                            PageBgnRec = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的工廠 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                            PageBgnRec = PageBgnRec
                                        End If

                                    Else
                                        MsgBox("找不到此種系列的工廠 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            DGd1.Rows.Clear()
                            Call PiItemShow()
                        Else
                            ' ITMREC is sought with CDbl, so non-numeric text is refused with a
                            ' message and the grid is redrawn from the unchanged PageBeginItem.
                            If IsNumeric(TxtNbr5.Text) Then

                                Rs1.Requery()
                                ' Setting Rs1.Index to ITMREC here means later key presses keep
                                ' using the numeric search until something sets FCTY again.
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(CDbl(TxtNbr5.Text))

                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(CDbl(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MoveNext()
                                        If Not Rs1.EOF Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If

                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(CDbl(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                        If Not Rs1.EOF Then
                                            Rs1.MovePrevious()
                                            If Rs1.BOF Then Rs1.MoveNext()
                                            If Not Rs1.BOF Then
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If

                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If

                                End If
                                DGd1.Rows.Clear()
                                Call PiItemShow()
                            Else
                                MsgBox("請輸數字 !!!")
                                PageBeginItem = PageBeginItem
                                DGd1.Rows.Clear()
                                Call PiItemShow()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown

        T1 = T1
        If Para = "ODAD" Or (Para = "ODAM") Then

        End If

        ' The numeric check on Text10 runs before any navigation, so invalid text is cleared and
        ' reported on the same key press that would move focus away.
        If T1 = 0 Then
            If Not IsNumeric(Text10.Text) And Trim(Text10.Text) <> "" Then
                Text10.Text = ""
                MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
            End If
        End If

        ' Up stops at Text10 and Down stops at Text14, while Enter wraps from Text14 back to
        ' Text10. Example: with T1 = 4, Enter focuses Text10 and sets T1 to 0.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                ' Me.Controls looks the box up by name, so Text10 to Text14 must be direct
                ' children of the form for the lookup to find them.
                Me.Controls("Text1" & (T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text10.Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 4 Then
                Me.Controls("Text1" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text14.Focus() : T1 = 4
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            If T1 < 4 Then
                Me.Controls("Text1" & (T1 + 1)).Focus()
                T1 = T1 + 1
            ElseIf T1 = 4 Then
                Text10.Focus() : T1 = 0
            End If
        End If

        If e.KeyCode = Keys.PageDown Then

        End If
    End Sub
End Class
