' Handles the keys pressed in the six number boxes TxtNbr0 to TxtNbr5 of this form and runs the
' work each key starts, depending on the mode strings Para and Para2. T1 holds the index of the
' current box. The handler moves focus by building the control name "TxtNbr" & index, and it sets
' T1 in the same step so that T1 stays in line with the focused box. Enter in box 4 or 5 seeks the
' recordsets Rs2 or Rs1 to choose PageBeginItem and then redraws grid DGd1. Page Down either
' leaves the form after closing its recordsets, or starts a price or customer-number lookup,
' chosen by which of boxes 0 to 3 hold text.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all six boxes, so it never uses sender and relies only on T1 to know
    ''' which box is current.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' Only these eight Para values reach the navigation and lookup logic. Other modes skip
        ' straight to the Page Down blocks below.
        If Para = "ODAD" Or Para = "QTAD" Or Para = "ODAM" Or Para = "QTAM" Or Para = "PIR" Or Para = "QTR" Or Para = "QTPRC" Or Para = "PIPRC" Then
            ' If Para2 is not one of these values, the arrow keys and Enter move between boxes 0
            ' to 3. If Para2 is one of them, Enter runs the record lookups instead.
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                ' Up stops at the top rather than wrapping: with T1 = 2, TxtNbr1 gets focus and T1
                ' becomes 1, while with T1 = 0 focus stays on TxtNbr0.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("TxtNbr" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                ' Down wraps around within boxes 0 to 3 only: with T1 = 3, focus returns to
                ' TxtNbr0 and T1 = 0, so boxes 4 and 5 are never reached this way.
                If e.KeyCode = Keys.Down Then
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                ' In navigation modes Enter behaves exactly like Down.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If

            Else

                ' In lookup modes only Enter is handled here, and T1 decides whether box 4 or box
                ' 5 drives the lookup.
                If e.KeyCode = Keys.Enter Then
                    ' Looks up an invoice number to start the list page. Seek needs Index, so each
                    ' retry runs Requery and sets Index again. An exact match is tried first.
                    ' Otherwise, BeforeEQ plus MoveNext or AfterEQ takes a neighbouring number,
                    ' so a partial entry still opens the list near that number.
                    If T1 = 4 Then
                        ' A blank box does nothing, so T1, the grid and PageBeginItem stay
                        ' unchanged.
                        If Trim(TxtNbr4.Text) <> "" Then
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                ' BeforeEQ lands on the nearest key at or before the entry, and
                                ' MoveNext then steps to the first key after it. For example,
                                ' typing a key that falls between two stored numbers selects the
                                ' higher one.
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    ' When nothing sorts at or before the entry, AfterEQ is tried
                                    ' as a last fallback.
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Not Rs2.EOF Then
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' Whatever the search result, T1 goes back to 0 and the list is
                            ' rebuilt from PageBeginItem.
                            T1 = 0
                            DGd1.Rows.Clear()
                            PiQtRcdShow()

                        End If
                    End If
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' In IN mode only an exact ITMREC match counts. A hit also sets
                            ' InsertRec and goes to LOdrQtNbrAdd instead of redrawing the list.
                            If Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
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
                                ' The seek index follows ItmOrCsRec, so the entry is matched
                                ' against CSREC or ITMREC. Each retry sets the same index again
                                ' after Requery.
                                If ItmOrCsRec = "CSREC" Then
                                    Rs1.Index = "CSREC"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    ' Even when the seek ran on CSREC, the value kept is the
                                    ' ITMREC field, so the list page is always keyed by ITMREC.
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    If ItmOrCsRec = "CSREC" Then
                                        Rs1.Index = "CSREC"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    ' This is the same fallback order used for box 4: exact match,
                                    ' then the next key after the entry, then AfterEQ.
                                    Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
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
                                        Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                        If Not Rs1.EOF Then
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
                                ' These reset and redraw steps run only outside IN mode. The IN
                                ' path handles its own redraw or add.
                                T1 = 0
                                DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If

                        End If
                    End If
                End If
            End If
        End If

        ' Keys.Next is the Page Down key. In add modes the four boxes decide what happens: all
        ' blank leaves the form, only box 3 filled asks for a code, only box 2 filled looks up a
        ' customer number, and anything else runs the price lookup.
        If Para = "ODAD" Or Para = "QTAD" Then
            If e.KeyCode = Keys.Next Then
                ' With every box blank, each recordset is closed and its open flag set to "N"
                ' before the form closes.
                If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                    ' Outside LOCAL and AZURE, each connection is also closed right after its
                    ' recordset.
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

                        ' The Odst and Qtst sets are closed only when their flag is "Y", which
                        ' keeps Close from being called on a set that was never opened.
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

                    ' This runs after the per-set closes, and EXPALL is shown only after this form
                    ' has closed.
                    Call CloseRsConn()

                    Me.Close()
                    EXPALL.Show()
                Else
                    ' Para3 = "AD" marks that the next input comes from Text80. Label20 is placed
                    ' directly under LblNbr3, and Text80 sits beside it on the TxtNbr3 column.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) <> "" Then
                        Para3 = "AD"
                        Label20.Visible = True
                        Label20.Left = LblNbr3.Left
                        ' The gap is scaled by ScrRate so the layout keeps its spacing on other
                        ' screen sizes: with ScrRate = 1 it is 50.
                        Label20.Top = LblNbr3.Top + LblNbr3.Height + ScrRate * 50
                        Label20.Height = LblNbr3.Height
                        Label20.Width = LblNbr3.Width
                        Label20.Text = "請輸入工廠代碼, 按 ENTER 鍵 !"
                        Text80.Visible = True
                        Text80.Top = Label20.Top
                        Text80.Left = TxtNbr3.Left
                        Text80.Height = Label20.Height
                        Text80.Width = ScrRate2 * 1500
                        Text80.Text = ""
                        Text80.Focus()

                    Else
                        ' Only box 2 filled means a customer number is used on its own to find the
                        ' other numbers.
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" And Trim(TxtNbr3.Text) = "" Then
                            Call PiaddOnlyCstmnbr()
                        Else
                            ' The price path starts by clearing MFA and setting ScreenTurns to
                            ' "1".
                            MFA = ""
                            ScreenTurns = "1"
                            ' For remote versions, TxtNbr0 first passes through
                            ' ChkOurnbrAscIICodeCorrect. Its input is WCStr and its result is read
                            ' back from NewStr, so the order of these assignments matters.
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                WCStr = Trim(TxtNbr0.Text)
                                ChkOurnbrAscIICodeCorrect()
                                TxtNbr0.Text = NewStr
                                T1 = 0
                                PrcHighLowA()
                            Else
                                ' LOCAL and AZURE builds take their prices through GetPrcForLocal
                                ' instead.
                                GetPrcForLocal()
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Amend modes handle Page Down only while Para2 is "AD" or "IN".
        If Para = "ODAM" Or Para = "QTAM" Then
            If Para2 = "AD" Or Para2 = "IN" Then
                If e.KeyCode = Keys.Next Then
                    ' All boxes blank switches to amend mode. Because Para2 then becomes "AM", a
                    ' second Page Down no longer passes the test above, and the first block treats
                    ' Enter as a lookup key.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        T1 = 0
                        DGd1.Rows.Clear()
                        LodrQtItemShow()
                    Else
                        ' The remaining branches repeat the add-mode Page Down steps, so a change
                        ' to one copy needs the same change in the other.
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) <> "" Then
                            Para3 = "AD"
                            Label20.Visible = True
                            Label20.Left = LblNbr3.Left
                            Label20.Top = LblNbr3.Top + LblNbr3.Height + ScrRate * 50
                            Label20.Height = LblNbr3.Height
                            Label20.Width = LblNbr3.Width
                            Label20.Text = "請輸入工廠代碼, 按 ENTER 鍵 !"
                            Text80.Visible = True
                            Text80.Top = Label20.Top
                            Text80.Left = TxtNbr3.Left
                            Text80.Height = Label20.Height
                            Text80.Width = ScrRate2 * 1500
                            Text80.Text = ""
                            Text80.Focus()
                        Else
                            If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" And Trim(TxtNbr3.Text) = "" Then
                                Call PiaddOnlyCstmnbr()
                            Else
                                MFA = ""
                                ScreenTurns = "1"
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                    WCStr = Trim(TxtNbr0.Text)
                                    ChkOurnbrAscIICodeCorrect()
                                    TxtNbr0.Text = NewStr
                                    T1 = 0
                                    PrcHighLowA()
                                Else
                                    GetPrcForLocal()
                                End If
                            End If
                        End If
                    End If
                End If
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills boxes 0 to 2 from the Rs3 record whose PINBR matches box 2, then prices it. If there
    ''' is no match, it falls back to LOdrQtNbrAdd.
    ''' </summary>
    Sub PiaddOnlyCstmnbr()
        Rs3.Requery()
        Rs3.Index = "PINBR"
        ' The seek uses the untrimmed box text, although the caller only checked the trimmed text
        ' for blanks.
        Rs3.Seek(TxtNbr2.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs3.EOF = True Then
            MsgBox("這個客戶沒有這個 [客戶編號],  請用原廠編號找 !!!")
            Call LOdrQtNbrAdd()
        Else
            ' The number in box 0 is taken straight from the record, and PrcHighLowA is called
            ' directly, without the ChkOurnbrAscIICodeCorrect step used on the other price path.
            TxtNbr0.Text = Rs3.Fields("NBR").Value
            TxtNbr1.Text = Rs3.Fields("OURNBR").Value
            TxtNbr2.Text = Rs3.Fields("PINBR").Value
            Call PrcHighLowA()
        End If

    End Sub
End Class
