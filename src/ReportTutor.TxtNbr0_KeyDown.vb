' Handles the keys pressed in the six numbered entry boxes of the ReportTutor form, and opens two
' Jet database tables with ADO. The key handler reads the shared mode strings Para and Para2 to
' choose what the keys do: moving focus between the boxes, seeking the typed number in an indexed
' recordset to choose the first row shown in the grid, or, on Page Down, leaving the form or
' starting a price lookup. The seek paths set PageBeginItem and redraw through the grid routines,
' and the form-closing path clears the open flags of each recordset it closes. OpenFalist and
' ConnFctyTbl open server-side, table-direct recordsets, a kind that supports Index and Seek.
Imports ADODB
Imports System.Object
Imports Microsoft
Imports System.Drawing.Graphics

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' The blocks below run one after another on the same key event, so a key may match more
        ' than one block. KeyCode 13 is Enter and 34 is Page Down.
        If Para = "ODAD" Or Para = "QTAD" Or Para = "ODAM" Or Para = "QTAM" Or Para = "PIR" Or Para = "QTR" Or Para = "QTPRC" Or Para = "PIPRC" Then
            ' With Para2 outside this list the boxes act as a small form, and Up, Down and Enter
            ' move focus. With Para2 in the list, Enter in box 4 or 5 starts a search instead.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                If e.KeyCode = Windows.Forms.Keys.Up Then
                    ' Up moves focus to the box before the current one and keeps T1 in step with
                    ' it. At box 0 focus stays on TxtNbr0.
                    If T1 > 0 Then
                        Controls("TxtNbr" & CStr((T1 - 1))).Focus()
                        T1 = T1 - 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Windows.Forms.Keys.Down Then
                    ' Down only moves through boxes 0 to 3 and wraps around. With T1 = 1 focus
                    ' goes to TxtNbr2 and T1 becomes 2. With T1 = 3 focus goes back to TxtNbr0 and
                    ' T1 becomes 0. Boxes 4 and 5 are never reached this way.
                    If T1 < 3 Then
                        Controls("TxtNbr" & CStr((T1 + 1))).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = 13 Then
                    ' Enter follows the same wrap-around as Down.
                    If T1 < 3 Then
                        Controls("TxtNbr" & CStr((T1 + 1))).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
            Else
                If e.KeyCode = 13 Then
                    If T1 = 4 Then
                        ' A blank box 4 does nothing. Each Seek below is preceded by Requery and
                        ' by setting Index, because Seek uses the recordset's current index.
                        If Trim(TxtNbr4.Text) <> "" Then
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' An exact match on PINUMBER becomes the first item of the page.
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                ' With no exact match, the seek lands on the last key before the
                                ' input, and MoveNext steps to the first key after it. For
                                ' example, with keys A100 and A200 and input A150, the page starts
                                ' at A200. If there is no key after the input, a message is shown
                                ' and PageBeginItem stays unchanged.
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
                                    ' The last fallback seeks the first key at or above the input
                                    ' and steps back one, or uses the first record when that steps
                                    ' past the start. If every step fails, PageBeginItem keeps
                                    ' its old value and the grid is redrawn from there.
                                    Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                    If Not Rs2.EOF Then
                                        Rs2.MovePrevious()
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            Rs2.MoveFirst()
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' Whatever the search found, T1 is reset, the grid is cleared and
                            ' PiQtRcdShow redraws it from PageBeginItem.
                            T1 = 0
                            ExpBrarorexA.ShowOrNo01 = "2"
                            DGd1.Rows.Clear()
                            PiQtRcdShow()
                        End If
                    End If
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' In IN mode only an exact ITMREC match counts. A hit also sets
                            ' InsertRec and goes to LOdrQtNbrAdd without redrawing the grid. A
                            ' miss shows a message and redraws the list from the unchanged
                            ' PageBeginItem.
                            If Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                    InsertRec = Rs1.Fields("ITMREC").Value
                                    LOdrQtNbrAdd()
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    DGd1.Rows.Clear()
                                    LodrQtItemShow()
                                End If
                            Else
                                Rs1.Requery()
                                ' ItmOrCsRec picks which key to seek on. PageBeginItem is always
                                ' read from the ITMREC field, so a CSREC search still positions
                                ' the page by the found record's ITMREC.
                                If ItmOrCsRec = "CSREC" Then
                                    Rs1.Index = "CSREC"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    If ItmOrCsRec = "CSREC" Then
                                        Rs1.Index = "CSREC"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    ' This uses the same fallback order as the PINUMBER search:
                                    ' exact match, then the next key after the input, then the
                                    ' step back from the first key at or above it.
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
                                        If ItmOrCsRec = "CSREC" Then
                                            Rs1.Index = "CSREC"
                                        Else
                                            Rs1.Index = "ITMREC"
                                        End If
                                        Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                        If Not Rs1.EOF Then
                                            Rs1.MovePrevious()
                                            If Not Rs1.BOF Then
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            Else
                                                Rs1.MoveFirst()
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                ' T1 is reset and the list is redrawn even when every seek failed.
                                ' In that case PageBeginItem keeps its old value.
                                T1 = 0
                                DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If Para = "ODAD" Or Para = "QTAD" Then
            If e.KeyCode = 34 Then
                ' Page Down with boxes 0 to 3 all blank leaves this form. Any text in them makes
                ' Page Down start a lookup instead.
                If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                    ' Outside LOCAL and AZURE, each recordset has its own connection, so both are
                    ' closed. Otherwise only the recordsets are closed here. Each flag is set to
                    ' "N" so later code sees the recordset as closed.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        RsAuto.Close()
                        ConnAuto.Close()
                        RsOpAuto = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                        ' The Odst and Qtst recordsets are closed only when their flag shows them
                        ' open.
                        If RsOpOdst = "Y" Then
                            RsOdst.Close()
                            ConnOdst.Close()
                            RsOpOdst = "N"
                        End If
                        If RsOpQtst = "Y" Then
                            RsQtst.Close()
                            ConnQtst.Close()
                            RsOpQtst = "N"
                        End If
                    Else
                        Rs1.Close()
                        RsOp1 = "N"
                        RsAuto.Close()
                        RsOpAuto = "N"
                        Rs3.Close()
                        RsOp3 = "N"
                        Rs4.Close()
                        RsOp4 = "N"
                        If RsOpOdst = "Y" Then
                            RsOdst.Close()
                            RsOpOdst = "N"
                        End If
                        If RsOpQtst = "Y" Then
                            RsQtst.Close()
                            RsOpQtst = "N"
                        End If
                    End If
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' Boxes 0 and 1 blank with box 2 filled asks for a factory code. Label20 is
                    ' placed just below LblNbr3, and Text20 is placed beside it, lined up with
                    ' TxtNbr3. Its width of 1500 is scaled by ScrRate2.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                        Label20.Visible = True
                        Label20.Left = LblNbr3.Left
                        Label20.Top = LblNbr3.Top + LblNbr3.Height
                        Label20.Height = LblNbr3.Height
                        Label20.Width = LblNbr3.Width
                        Label20.Text = "以工廠號找, 請輸入工廠代碼 :"
                        Text20.Visible = True
                        Text20.Top = Label20.Top
                        Text20.Left = TxtNbr3.Left
                        Text20.Height = Label20.Height
                        Text20.Width = 1500 * ScrRate2
                        Text20.Text = ""
                    Else
                        ' In every other case MFA is cleared and ScreenTurns is set to "1" before
                        ' the price routine chosen by GoVer runs.
                        MFA = ""
                        ScreenTurns = "1"
                        If (GoVer <> "LOCAL" And GoVer <> "AZURE") Then
                            T1 = 0
                            PrcHighLowA()
                        Else
                            GetPrcForLocal()
                        End If
                    End If
                End If
            End If
        End If

        ' In ODAM and QTAM modes, Page Down only works while Para2 is AD or IN.
        If Para = "ODAM" Or Para = "QTAM" Then
            If Para2 = "AD" Or Para2 = "IN" Then
                If e.KeyCode = 34 Then
                    ' With all four boxes blank, Page Down switches to AM mode and redraws the
                    ' item list. The Enter search block above was already checked for this key, so
                    ' the new Para2 only takes effect from the next key.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        T1 = 0
                        DGd1.Rows.Clear()
                        LodrQtItemShow()
                    Else
                        ' The factory-code prompt and the price lookup work the same way as in the
                        ' ODAD and QTAD block above.
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                            Label20.Visible = True
                            Label20.Left = LblNbr3.Left
                            Label20.Top = LblNbr3.Top + LblNbr3.Height
                            Label20.Height = LblNbr3.Height
                            Label20.Width = LblNbr3.Width
                            Label20.Text = "以工廠號找, 請輸入工廠代碼 :"
                            Text20.Visible = True
                            Text20.Top = Label20.Top
                            Text20.Left = TxtNbr3.Left
                            Text20.Height = Label20.Height
                            Text20.Width = 1500 * ScrRate2
                            Text20.Text = ""
                        Else
                            MFA = ""
                            ScreenTurns = "1"
                            If (GoVer <> "LOCAL" And GoVer <> "AZURE") Then
                                T1 = 0
                                PrcHighLowA()
                            Else
                                GetPrcForLocal()
                            End If
                        End If
                    End If
                End If
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the FCTYLIST table once. After the first call RsOp5 is "Y", so later calls do nothing
    ''' until some other code resets that flag.
    ''' </summary>
    Sub OpenFalist()
        If RsOp5 <> "Y" Then
            AdoFaList()
            Conn5 = New ADODB.Connection()
            Rs5 = New ADODB.Recordset()
            ' Mdb5 already ends with a semicolon. That lets the password setting be added straight
            ' after the file name in the connection string, as in "Data
            ' Source=<dir>FCTYLIST.MDB;Jet OLEDB:Database Password=...".
            Mdb5 = OFctyDir & "FCTYLIST.MDB;"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString5 = "FCTYLIST"
            ' Opening the table directly with a server-side keyset cursor gives a recordset that
            ' can use Index and Seek, as the searches in the key handler do.
            Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Opens TABLE1 of the factory database named by MFA. It opens its own connection outside LOCAL
    ''' and AZURE, and uses the shared TempConn otherwise. Either way RsOp8 is set to "Y"
    ''' afterwards.
    ''' </summary>
    Sub ConnFctyTbl()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFctyFile()
            Conn8 = New ADODB.Connection()
            Rs8 = New ADODB.Recordset()
            ' As with Mdb5, the semicolon is kept in the name so the password setting can follow
            ' it directly.
            Mdb8 = OFctyDir & MFA & ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            ' TempMdb has no semicolon because it is passed to Dir. Dir returns an empty string
            ' when the file is missing, and then AdoFctyFile is called before the connection is
            ' checked and the table is opened.
            TempMdb = OFctyDir & MFA & ".MDB"
            TempsqlStr = "TABLE1"
            If Trim(Dir(TempMdb)) = "" Then
                AdoFctyFile()
            End If
            CheckDbConnecting()
            Rs8 = New ADODB.Recordset()
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub

End Class
