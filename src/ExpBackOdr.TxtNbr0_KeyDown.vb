' Handles keyboard movement and key lookups on a form with six numbered text boxes. The shared
' index T1 tracks which box is current: each box's Click handler sets it and the KeyDown handler
' moves it. What a key does depends on the mode strings Para and Para2. In entry modes, Up, Down
' and Enter move focus among boxes 0 to 3; in lookup modes, Enter on box 4 or 5 seeks the typed
' value in the indexed recordset Rs2 or Rs1 and refreshes the display. CallPiQtRcdFile opens Rs2
' on the PIRECORD table and sets Para2 so that later Enter presses on box 4 search that table.
Imports ADODB
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the record the lookups in the key handler land on; when a lookup fails it keeps its
    ''' previous value.
    ''' </summary>
    Dim PageBeginItem As String
    Dim BeginShow As String
    ''' <summary>
    ''' Set to "1" when PageDown is pressed while at least one of boxes 0 to 3 holds text; this file
    ''' only sets it.
    ''' </summary>
    Dim ScreenTurns As String
    ''' <summary>
    ''' ITMREC value of the record found by a factory lookup on box 5, stored alongside
    ''' PageBeginItem.
    ''' </summary>
    Dim PageBgnRec As Double
    ''' <summary>
    ''' Set to 6 by CallPiQtRcdFile just before its first PiQtRcdShow call.
    ''' </summary>
    Dim ShowColum As Double

    ''' <summary>
    ''' Set to "AM" together with Para2 when PageDown is pressed on an empty entry screen in ODAM or
    ''' QTAM mode.
    ''' </summary>
    Dim OperMode As String
    ''' <summary>
    ''' Set only by an exact ITMREC match on box 5 while Para2 is "IN".
    ''' </summary>
    Dim InsertRec As Double

    ''' <summary>
    ''' Each Click handler records its box number in T1, so the key handler starts from the right
    ''' box even when focus arrived by mouse.
    ''' </summary>
    Private Sub TxtNbr0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub

    Private Sub TxtNbr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub

    Private Sub TxtNbr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub

    Private Sub TxtNbr3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub

    Private Sub TxtNbr4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub

    Private Sub TxtNbr5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr5.Click
        T1 = 5
    End Sub

    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
                              TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, _
                              TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown

        T1 = T1

        ' Keys are handled only in these Para modes; in any other mode the handler does nothing.
        If Para = "ODAD" Or Para = "VSODR" Or _
           Para = "ODAM" Or Para = "QTAM" Or _
           Para = "ODCHK" Or Para = "RCDAMD" Or _
           Para = "TOHISTORY" Then

            ' Entry modes: keys move focus among boxes 0 to 3. When Para2 is one of the listed
            ' codes, the Else branch below treats Enter as a lookup instead.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        ' The & operator binds more loosely than the subtraction, so with T1 = 2
                        ' the name is "TxtNbr1", and the box is found by name in the form's
                        ' Controls collection.
                        Me.Controls("TxtNbr" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        ' Up on box 0 stays on box 0; there is no wrap to the last box.
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    ' Down wraps from box 3 to box 0. From box 4 or 5 the test T1 < 3 also fails,
                    ' so Down jumps to box 0.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                ' Enter moves forward like Down on boxes 0 to 3, but on box 4 or 5 neither test
                ' holds and focus stays where it is.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 3 Then
                            TxtNbr0.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            Else
                ' Lookup modes: Enter on box 4 searches Rs2 by PINUMBER, and Enter on box 5
                ' searches Rs1 by factory or by record number.
                If e.KeyCode = Keys.Enter Then

                    If T1 = 4 Then   'PINUMBER
                        If Trim(TxtNbr4.Text) <> "" Then
                            ' Each Seek is preceded by Requery and a reset of Index, because ADO
                            ' Seek works only through the current index on a table-direct server
                            ' cursor, as opened in CallPiQtRcdFile.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' The first attempt looks for an exact match of the trimmed text.
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                ' The fallback finds the next key above the input. For keys A100
                                ' and A200 and input A150, BeforeEQ stops on A100 and MoveNext
                                ' reaches A200. For input Z999 past the last key, MoveNext hits
                                ' EOF, message [2] is shown, and PageBeginItem keeps its old
                                ' value.
                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    ' This is reached when no key is at or below the input. For
                                    ' input A050 with A100 first, AfterEQ stops on A100,
                                    ' MovePrevious hits BOF, and MoveFirst returns to A100.
                                    Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                    If Not Rs2.EOF Then
                                        Rs2.MovePrevious()
                                        If Rs2.BOF Then Rs2.MoveFirst()
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        ' Shown only when neither the before nor the after seek
                                        ' finds a record, as with an empty table.
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' PiQtRcdShow runs whether or not the lookup succeeded, so after a
                            ' failed lookup the display is redrawn from the previous
                            ' PageBeginItem.
                            PiQtRcdShow()
                        End If
                    End If

                    If T1 = 5 Then      'LOADER factory
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' In ODCHK and VSODR modes the search key depends on the index Rs1
                            ' already has. Other modes always search ITMREC using the trimmed
                            ' text.
                            If Para = "ODCHK" Or Para = "VSODR" Then
                                ' The current Rs1 index decides the search: FCTY gives a factory
                                ' search, and any other index falls through to a numeric ITMREC
                                ' search.
                                If Rs1.Index = "FCTY" Then
                                    Rs1.Requery()
                                    Rs1.Index = "FCTY"
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        ' A factory hit also captures the record's ITMREC, so
                                        ' PageBgnRec and PageBeginItem describe the same row.
                                        PageBgnRec = Rs1.Fields("ITMREC").Value
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "FCTY"
                                        Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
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
                                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                            If Not Rs1.EOF Then
                                                Rs1.MovePrevious()
                                                ' Unlike the box 4 search there is no MoveFirst
                                                ' here, so an input before the first factory shows
                                                ' message [3] and leaves both values unchanged.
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

                                    ' After either search the matching display is refreshed:
                                    ' VsOdrQtyShow for VSODR, otherwise one of the two shipment
                                    ' displays chosen by CaseType.
                                    If Para = "VSODR" Then
                                        VsOdrQtyShow()
                                    Else
                                        If CaseType = "NTU" Then
                                            LodrShipQtyShowOLD()
                                        Else
                                            LodrShipQtyShow()
                                        End If
                                    End If

                                Else
                                    Rs1.Requery()
                                    ' Switching to the ITMREC index here only affects this search;
                                    ' the FCTY test above reads the index Rs1 had before this
                                    ' press.
                                    Rs1.Index = "ITMREC"
                                    ' CDbl raises an exception when the box holds text that is not
                                    ' a number, so such text is turned away first.
                                    If Not IsNumeric(TxtNbr5.Text) Then
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        Exit Sub
                                    End If
                                    ' Here the key is passed as a Double, while the branch further
                                    ' down passes the trimmed text to the same ITMREC index.
                                    Rs1.Seek(CDbl(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(CDbl(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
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
                                            Rs1.Seek(CDbl(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                            If Not Rs1.EOF Then
                                                Rs1.MovePrevious()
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

                                    If Para = "VSODR" Then
                                        VsOdrQtyShow()
                                    Else
                                        If CaseType = "NTU" Then
                                            LodrShipQtyShowOLD()
                                        Else
                                            LodrShipQtyShow()
                                        End If
                                    End If
                                End If
                            Else
                                ' When Para2 is "IN", only an exact ITMREC match is accepted, and
                                ' it is copied into InsertRec as well as PageBeginItem.
                                If Para2 = "IN" Then
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                        InsertRec = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    ' Same nearest-key chain as above, but no display routine is
                                    ' called afterwards.
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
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
                                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                            If Not Rs1.EOF Then
                                                Rs1.MovePrevious()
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
                                End If
                            End If
                        End If
                    End If         '"T1=5"
                End If
            End If

            ' PageDown (Keys.Next) is checked outside the entry and lookup branches, so it works
            ' in both of them.
            If Para = "ODAD" Or Para = "QTAD" Then
                If e.KeyCode = Keys.Next Then
                    If Trim(TxtNbr0.Text) = "" And _
                       Trim(TxtNbr1.Text) = "" And _
                       Trim(TxtNbr2.Text) = "" And _
                       Trim(TxtNbr3.Text) = "" Then

                        ' CloseRsConn runs before the form closes and EXPALL is shown, so the
                        ' recordsets and connection are released while this form still exists.
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ScreenTurns = "1"
                    End If
                End If
            End If

            ' In ODAM and QTAM modes, PageDown on an empty entry screen switches the form to Para2
            ' "AM" instead of leaving it.
            If Para = "ODAM" Or Para = "QTAM" Then
                If Para2 = "AD" Or Para2 = "IN" Then
                    ' PageDown while box 5 is current is ignored here.
                    If T1 <> 5 Then
                        If e.KeyCode = Keys.Next Then
                            If Trim(TxtNbr0.Text) = "" And _
                               Trim(TxtNbr1.Text) = "" And _
                               Trim(TxtNbr2.Text) = "" And _
                               Trim(TxtNbr3.Text) = "" Then

                                ' Para2 = "AM" is one of the codes that routes later key presses
                                ' into the lookup branch of this handler.
                                Para2 = "AM"
                                OperMode = "AM"

                            Else
                                ScreenTurns = "1"
                            End If
                        End If
                    End If
                Else
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Opens Rs2 on the PIRECORD table with the PINUMBER index, then switches the form into the
    ''' ODQTRCD lookup mode and draws the first page. When Para is not ODCHK or VSODR, it relies on
    ''' Mdb2, SqlString2 or TempsqlStr already holding values.
    ''' </summary>
    Sub CallPiQtRcdFile()

        ' Outside LOCAL and NOTE, Rs2 gets its own Conn2 connection; otherwise it shares TempConn.
        If GoVer <> "LOCAL" And Version <> "NOTE" Then

            If Para = "ODCHK" Or Para = "VSODR" Then
                AdoPiRcFile()
                ' The trailing semicolon ends the Data Source attribute in the connection string
                ' below, before the password attribute is appended.
                Mdb2 = OperDir + "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If

            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset

            ' Opens the Jet 4.0 database file named by Mdb2, passing PSWD as the database
            ' password.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Index is set before Open because Seek in the key handler searches through this
            ' index.
            Rs2.Index = "PINUMBER"
            ' Opens with a keyset cursor (1), optimistic locking (3) and table-direct access
            ' (512), which ADO needs before Seek can be used.
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            ' RsOp2 = "Y" records that Rs2 has been opened.
            RsOp2 = "Y"
        Else
            If Para = "ODCHK" Or Para = "VSODR" Then
                TempMdb = OperDir + "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
            End If

            ' Rs2 is opened on TempConn right after CheckDbConnecting, so that call must come
            ' first.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp2 = "Y"
        End If

        TxtR1Show = "ODQTRCD"
        ' With Para2 = "ODQTRCD", Enter on box 4 runs the PINUMBER lookup in the key handler
        ' instead of moving focus.
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        ' Shows the first page, with BeginShow set to "Y" and ShowColum set to 6 just before the
        ' call.
        PiQtRcdShow()
    End Sub

End Class
