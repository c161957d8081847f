' Two event handlers of a material-order form that navigate ADODB recordsets Rs1 and Rs2 according
' to the screen mode in Para and the sub-mode in Para2. The return-button handler writes the order
' total MAMT and a derived discount amount back to the Rs2 record keyed by PINO, then calls
' CloseRsConn, closes the form and shows CMBALL. The key handler moves focus among the TxtNbr
' boxes during plain entry. In list sub-modes it turns Enter in box 4 or 5 into a new page start
' on Rs2 or Rs1 and redraws the list. Both handlers first renumber the TabIndex of their control
' array, because they tell the sender apart by that TabIndex.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both return buttons. Index 0 saves (in ODAD, and in ODAM from ODAM or QTAM), closes
    ''' this screen and shows CMBALL. Index 1 only acts in ODAM, where it switches the entry mode to
    ''' amend.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' TabIndex is forced to equal the array position, so any tab order set elsewhere is
        ' overwritten on every click.
        Dim I As Integer
        For I = 0 To 1
            CmdReturn(I).TabIndex = I
        Next I
        ' FocusCmd is untyped, so its TabIndex is resolved late-bound at run time.
        Dim FocusCmd
        FocusCmd = sender
        If Para = "ODAD" Or Para = "ODAD" Then
            If FocusCmd.TabIndex = 0 Then
                ' Requery refreshes Rs2 before the seek, and the index must be set before Seek. If
                ' no record matches PINO, nothing is saved, but the form still closes.
                Rs2.Requery()
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    Rs2.Fields("ODRAMT").Value = MAMT
                    ' Worked example: MAMT 1234 and DSCNT 5 give 61.7, stored as 62. Math.Round
                    ' rounds halves to even, so 12.5 becomes 12. A DSCNT of zero or less leaves
                    ' DSCNTAMT as stored.
                    If Rs2.Fields("DSCNT").Value > 0 Then
                        Rs2.Fields("DSCNTAMT").Value = Math.Round(MAMT * Rs2.Fields("DSCNT").Value / 100)
                    End If
                    Rs2.Update()
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
        End If
        If Para = "ODAM" Or Para = "ODAM" Then
            If FocusCmd.TabIndex = 0 Then
                ' An ODQTRCD screen closes Rs2 and Conn2 itself, before CloseRsConn runs, and
                ' saves nothing.
                If TxtR1Show = "ODQTRCD" Then
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End If
                ' Only screens opened from ODAM or QTAM write the amount back, in the same way as
                ' the ODAD branch.
                If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                    Rs2.Requery()
                    Rs2.Index = "MAODNBR"
                    Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = False Then
                        Rs2.Fields("ODRAMT").Value = MAMT
                        If Rs2.Fields("DSCNT").Value > 0 Then
                            Rs2.Fields("DSCNTAMT").Value = Math.Round(MAMT * Rs2.Fields("DSCNT").Value / 100)
                        End If
                        Rs2.Update()
                    End If
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
            ' Button 1 puts sub-modes AD, IN and PR into amend mode and reloads the item list. Any
            ' other Para2 makes the click do nothing.
            If FocusCmd.TabIndex = 1 Then
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    Call LodrQtItemShow()
                End If
                If Para2 = "PR" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    Call LodrQtItemShow()
                End If
            End If
        End If
        ' In these modes, and in the three blocks below, only button 0 acts: it closes the screen.
        ' Button 1 is ignored.
        If Para = "EXTEND" Or Para = "CLOSE" Or Para = "CLOSETOALL" Or Para = "AFTER0SET0" Or Para = "REDO" Or Para = "CANCEL" Then
            If FocusCmd.TabIndex = 0 Then
                If TxtR1Show = "ODQTRCD" Then
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
        End If
        If Para = "ODCHK" Then
            If FocusCmd.TabIndex = 0 Then
                If TxtR1Show = "ODQTRCD" Then
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
        End If
        If Para = "RCDAMD" Then
            If FocusCmd.TabIndex = 0 Then
                If TxtR1Show = "ODQTRCD" Then
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
        End If
        If Para = "TOHISTORY" Or Para = "MTN" Then
            If FocusCmd.TabIndex = 0 Then
                If TxtR1Show = "ODQTRCD" Then
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End If
                Call CloseRsConn()
                Close()
                CMBALL.Show()
            End If
        End If
    End Sub

    Private Sub TxtNbr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        ' Six boxes, indexes 0 to 5, are renumbered so that the sender's TabIndex identifies the
        ' box.
        For I = 0 To 5
            TxtNbr(I).TabIndex = I
        Next I
        Dim FocusTxt
        FocusTxt = sender
        ' Keys are ignored in any mode not listed here.
        If Para = "ODAD" Or Para = "ODAD" Or Para = "ODAM" Or Para = "ODAM" Or Para = "ODCHK" Or Para = "RCDAMD" Or Para = "TOHISTORY" Or Para = "EXTEND" _
        Or Para = "CLOSE" Or Para = "CLOSETOALL" Or Para = "AFTER0SET0" Or Para = "CANCEL" Or Para = "REDO" Then
            ' In plain entry, boxes 0 to 2 form a loop. Up from box 0 stays there. Down or Enter
            ' from box 2 wraps to box 0. Down from boxes 3 to 5 also goes to box 0, while Enter
            ' there does nothing.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                If e.KeyCode = Keys.Up Then
                    If FocusTxt.Tabindex > 0 Then
                        TxtNbr(FocusTxt.Tabindex - 1).Focus()
                    Else
                        TxtNbr(0).Focus()
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If FocusTxt.Tabindex < 2 Then
                        TxtNbr(FocusTxt.Tabindex + 1).Focus()
                    Else
                        TxtNbr(0).Focus()
                    End If
                End If
                If e.KeyCode = Keys.Return Then
                    If FocusTxt.Tabindex < 2 Then
                        TxtNbr(FocusTxt.Tabindex + 1).Focus()
                    Else
                        If FocusTxt.Tabindex = 2 Then
                            TxtNbr(0).Focus()
                        End If
                    End If
                End If

            Else
                ' In the list sub-modes, only Enter in box 4 or box 5 acts.
                If e.KeyCode = Keys.Return Then
                    If FocusTxt.Tabindex = 4 Then
                        ' Box 4 sets the Rs2 page start to the first MAODNBR at or above the typed
                        ' key, or to the last key if none is above it. Worked example with keys
                        ' A100, A200, A300: typing A200 matches exactly. A150 seeks back to A100,
                        ' then steps to A200. A350 lands on A300, the step hits EOF, so it moves
                        ' back to A300. A050 finds nothing before it, so the after-seek lands on
                        ' A100, stepping back hits BOF, and it returns to A100.
                        If (Trim(TxtNbr(4).Text) <> "") Then
                            Rs2.Requery()
                            Rs2.Index = "MAODNBR"
                            Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF = False Then
                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "MAODNBR"
                                Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                                If Rs2.EOF = False Then
                                    Rs2.MoveNext()
                                    If Rs2.EOF = False Then
                                        PageBeginItem = Rs2.Fields("MAODNBR").Value
                                    Else
                                        Rs2.MovePrevious()
                                        PageBeginItem = Rs2.Fields("MAODNBR").Value
                                    End If
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "MAODNBR"
                                    Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekAfterEQ)
                                    If Rs2.EOF = False Then
                                        Rs2.MovePrevious()
                                        If Rs2.BOF = False Then
                                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                                        Else
                                            Rs2.MoveNext()
                                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                                        End If
                                    Else
                                        ' This message appears only when neither seek finds a key.
                                        ' PageBeginItem is kept, and the list is still redrawn
                                        ' below.
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                    End If
                                End If
                            End If
                            ' The order list is redrawn from PageBeginItem whether or not the
                            ' lookup succeeded.
                            Call LodrQtRcdShow()
                        End If
                    End If
                    If FocusTxt.Tabindex = 5 Then
                        If (Trim(TxtNbr(5).Text) <> "") Then
                            ' In insert sub-mode IN, box 5 needs an exact ITMREC match. The
                            ' matched key becomes both the page start and the insert point for
                            ' LOdrQtNbrAdd. Otherwise the message is shown and the list is redrawn
                            ' unchanged.
                            If Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr(5).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                    InsertRec = Rs1.Fields("ITMREC").Value
                                    Call LOdrQtNbrAdd()
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                    Call LodrQtItemShow()
                                End If
                            Else
                                ' Other sub-modes use the same nearest-key search on Rs1 by
                                ' ITMREC, with one difference from box 4. A key above the last
                                ' record gives message [2], and a key below the first gives
                                ' message [3]. In both cases the page start stays as it was
                                ' instead of falling back to an end record.
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr(5).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr(5).Text), SeekEnum.adSeekBeforeEQ)
                                    If Rs1.EOF = False Then
                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(Trim(TxtNbr(5).Text), SeekEnum.adSeekAfterEQ)
                                        If Rs1.EOF = False Then
                                            Rs1.MovePrevious()
                                            If Rs1.BOF = False Then
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                        End If
                                    End If
                                End If
                                ' Order check mode redraws shipped quantities; every other mode
                                ' redraws the item list.
                                If Para = "ODCHK" Then
                                    Call LodrShipQtyShow()
                                Else
                                    Call LodrQtItemShow()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' PageDown in ODAD is checked whatever Para2 is. With boxes 0 and 1 both blank, it
            ' leaves the screen without saving the amount. Otherwise it sets ScreenTurns and calls
            ' ChkMatListHaveOrNo.
            If Para = "ODAD" Or Para = "ODAD" Then
                If e.KeyCode = Keys.Next Then
                    If Trim(TxtNbr(0).Text) = "" And Trim(TxtNbr(1).Text) = "" Then
                        Call CloseRsConn()
                        Close()
                        CMBALL.Show()
                    Else
                        ScreenTurns = "1"
                        Call ChkMatListHaveOrNo()
                    End If
                End If
            End If
            ' In ODAM, PageDown acts only in sub-modes AD and IN. With boxes 0 and 1 blank, it
            ' switches to amend mode instead of closing, so the user stays on this screen.
            If Para = "ODAM" Or Para = "ODAM" Then
                If Para2 = "AD" Or Para2 = "IN" Then
                    If e.KeyCode = Keys.Next Then
                        If Trim(TxtNbr(0).Text) = "" And Trim(TxtNbr(1).Text) = "" Then
                            Para2 = "AM"
                            OperMode = "AM"
                            Call LodrQtItemShow()
                        Else
                            ScreenTurns = "1"
                            Call ChkMatListHaveOrNo()
                        End If
                    End If
                Else
                End If
            End If
        End If
    End Sub

End Class
