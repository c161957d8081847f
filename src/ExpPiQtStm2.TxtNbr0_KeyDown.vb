' Handles the arrow, Enter and PageDown keys in the six TxtNbr boxes of a form that works over ADO
' recordsets. It moves focus between the boxes, looks up numbers typed into TxtNbr4 or TxtNbr5,
' and switches screen modes. The shared field T1 holds the index of the box the handler treats as
' current, so the branches read and update it instead of using the sender. Lookups seek an indexed
' recordset (RsAuto, Rs2 or Rs1) and leave the match in PageBeginItem, which the display routines
' called afterwards draw from. ProSinMdl01.Para, ProSinMdl01.Para2 and TxtR1Show choose the
' behaviour, so they must be set before keys arrive.
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves TxtNbr0 to TxtNbr5. The current box comes from T1, not from sender, so T1
    ''' must be kept in step whenever focus is moved in code.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr0.KeyDown, TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown
        'TxtNbr0 向上           keycodeup 

        Dim K As Integer
        K = T1

        T1 = K

        ' Only the eight listed Para modes get any key handling; for any other value the handler
        ' does nothing.
        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Or ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "PIR" Or ProSinMdl01.Para = "QTR" Or ProSinMdl01.Para = "QTPRC" Or ProSinMdl01.Para = "PIPRC" Then

            ' Para2 splits two modes. For values other than AM, DL, IN, PR and ODQTRCD, the arrows
            ' and Enter walk the boxes. For those five values, only Enter in box 4 or 5 does
            ' anything (the Else further down).
            If ProSinMdl01.Para2 <> "AM" And ProSinMdl01.Para2 <> "DL" And ProSinMdl01.Para2 <> "IN" And ProSinMdl01.Para2 <> "PR" And ProSinMdl01.Para2 <> "ODQTRCD" Then
                If e.KeyCode = Keys.Up Then

                    If T1 > 0 Then
                        ' The name is built after the subtraction, because & binds looser than
                        ' arithmetic: with T1 = 2, Up focuses TxtNbr1. Lookup by name finds only
                        ' boxes that are direct children of the form. At T1 = 0, focus stays on
                        ' TxtNbr0.
                        Me.Controls("TxtNbr" & T1 - 1).Focus()
                        T1 -= 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If

                End If

                If e.KeyCode = Keys.Down Then

                    ' Down cycles through boxes 0 to 3 only. From 3, or from 4 or 5 if T1 was left
                    ' there, it wraps to TxtNbr0, so the arrows never reach TxtNbr4 or TxtNbr5.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 += 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If

                End If


                ' Enter either runs the product lookup, when TxtR1Show is "ALL", or behaves
                ' exactly like Down.
                If e.KeyCode = Keys.Enter Then

                    If TxtR1Show = "ALL" Then

                        ' In ALL mode the lookup reads TxtNbr4 whichever box is current; a blank
                        ' TxtNbr4 makes Enter do nothing.
                        If Trim(TxtNbr4.Text) <> "" Then
                            ' AllMdbNohave is cleared first, so only a failed search in this
                            ' keypress sets "Y". That flag decides below between showing the found
                            ' product and starting a new one.
                            AllMdbNohave = ""
                            ' Every seek is preceded by Requery and by setting Index to NBR,
                            ' because Seek works through the named index.
                            RsAuto.Requery()
                            RsAuto.Index = "NBR"
                            ' First try: an exact key match on the trimmed text.
                            RsAuto.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                            If Not RsAuto.EOF Then
                                PageBeginItem = RsAuto.Fields("NBR").Value
                            Else
                                RsAuto.Requery()
                                RsAuto.Index = "NBR"
                                ' Fallback prefix search. adSeekBeforeEQ stops on the last key at
                                ' or below the text, and MoveNext steps to the following key,
                                ' which is kept only if it starts with the typed text. Example:
                                ' typing "AB1" with keys "AB0" and "AB12" lands on "AB0" and moves
                                ' to "AB12". Its first three characters are "AB1", so
                                ' PageBeginItem becomes "AB12".
                                RsAuto.Seek(Mid(TxtNbr4.Text, 1, Len(TxtNbr4.Text)), SeekEnum.adSeekBeforeEQ)
                                If Not RsAuto.EOF Then
                                    RsAuto.MoveNext()
                                    If Not RsAuto.EOF Then
                                        If Mid(RsAuto.Fields("NBR").Value, 1, Len(TxtNbr4.Text)) = TxtNbr4.Text Then
                                            PageBeginItem = RsAuto.Fields("NBR").Value
                                        Else
                                            ' A failed prefix test marks the number as absent; the
                                            ' message tells the user it will be treated as a new
                                            ' product and opened for editing.
                                            AllMdbNohave = "Y"
                                            MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        AllMdbNohave = "Y"
                                        MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    RsAuto.Requery()
                                    RsAuto.Index = "NBR"
                                    ' Reached when the BeforeEQ seek finds no position.
                                    ' adSeekAfterEQ finds the first key at or above the text, and
                                    ' MovePrevious steps back one. The key before is taken with no
                                    ' prefix test, and reaching BOF counts as not found.
                                    RsAuto.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                    If Not RsAuto.EOF Then
                                        RsAuto.MovePrevious()
                                        If Not RsAuto.BOF Then
                                            PageBeginItem = RsAuto.Fields("NBR").Value
                                        Else
                                            AllMdbNohave = "Y"
                                            MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        AllMdbNohave = "Y"
                                        MsgBox("產品檔找不到此種系列的編號 [1] ! 將當作新的產品進入資料編輯模式 !! ")
                                    End If
                                End If
                            End If

                            ' T1 returns to 0 after any lookup, so the next arrow key starts from
                            ' TxtNbr0.
                            T1 = 0

                            ' Found: DGd9 is emptied and BeginshowAuto set to "N" before
                            ' LOdrQtNbrAdd, which works from PageBeginItem.
                            If AllMdbNohave <> "Y" Then
                                DGd9.Rows.Clear()
                                BeginshowAuto = "N"
                                LOdrQtNbrAdd()
                            Else
                                ' Not found: the typed number is copied into boxes 0, 1 and 3 so
                                ' that PrcHighLowA starts a new entry with it.
                                TxtNbr0.Text = TxtNbr4.Text
                                TxtNbr1.Text = TxtNbr4.Text
                                TxtNbr3.Text = TxtNbr4.Text
                                PrcHighLowA()
                            End If
                        End If

                    Else
                        ' Outside ALL mode, Enter repeats the Down logic, so T1 = 3 wraps to 0.
                        If T1 < 3 Then
                            Me.Controls("TxtNbr" & T1 + 1).Focus()
                            T1 += 1
                        Else
                            TxtNbr0.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            Else
                ' Search mode: Enter acts only when T1 is 4 or 5, so T1 must already point at that
                ' box. The arrow keys do nothing here.
                If e.KeyCode = Keys.Enter Then

                    If T1 = 4 Then

                        ' "ODQTRCD" looks up TxtNbr4 in Rs2 through its PINUMBER index. It uses
                        ' the same exact, BeforeEQ and AfterEQ steps as the product search, but
                        ' with no prefix test after MoveNext.
                        If TxtR1Show = "ODQTRCD" Then
                            If Trim(TxtNbr4.Text) <> "" Then

                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"

                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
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
                                        Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                        If Not Rs2.EOF Then
                                            Rs2.MovePrevious()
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

                                ' Whatever the outcome, T1 resets, DGd1 is emptied and PiQtRcdShow
                                ' redraws from PageBeginItem. When nothing was found,
                                ' PageBeginItem keeps its earlier value.
                                T1 = 0
                                DGd1.Rows.Clear()
                                PiQtRcdShow()
                            End If
                        End If

                        ' This repeats the ALL search from navigation mode. TxtR1Show holds one
                        ' value, so at most one of the two TxtNbr4 lookups runs per keypress.
                        If TxtR1Show = "ALL" Then

                            If Trim(TxtNbr4.Text) <> "" Then
                                AllMdbNohave = ""
                                RsAuto.Requery()
                                RsAuto.Index = "NBR"
                                RsAuto.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                                If Not RsAuto.EOF Then
                                    PageBeginItem = RsAuto.Fields("NBR").Value
                                Else
                                    RsAuto.Requery()
                                    RsAuto.Index = "NBR"
                                    RsAuto.Seek(Mid(TxtNbr4.Text, 1, Len(TxtNbr4.Text)), SeekEnum.adSeekBeforeEQ)
                                    If Not RsAuto.EOF Then
                                        RsAuto.MoveNext()
                                        If Not RsAuto.EOF Then
                                            If Mid(RsAuto.Fields("NBR").Value, 1, Len(TxtNbr4.Text)) = TxtNbr4.Text Then
                                                PageBeginItem = RsAuto.Fields("NBR").Value
                                            Else
                                                AllMdbNohave = "Y"
                                                MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            AllMdbNohave = "Y"
                                            MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        RsAuto.Requery()
                                        RsAuto.Index = "NBR"
                                        RsAuto.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                        If Not RsAuto.EOF Then
                                            RsAuto.MovePrevious()
                                            If Not RsAuto.BOF Then
                                                PageBeginItem = RsAuto.Fields("NBR").Value
                                            Else
                                                AllMdbNohave = "Y"
                                                MsgBox("產品檔找不到此種系列的編號 ! 將當作新的產品進入資料編輯模式 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            AllMdbNohave = "Y"
                                            MsgBox("產品檔找不到此種系列的編號 [1] ! 將當作新的產品進入資料編輯模式 !! ")
                                        End If
                                    End If
                                End If

                                ' T1 is reset here as in the navigation-mode search. This keeps
                                ' the T1 = 5 block below from also running on the same Enter.
                                T1 = 0

                                If AllMdbNohave <> "Y" Then
                                    DGd9.Rows.Clear()
                                    BeginshowAuto = "N"
                                    LOdrQtNbrAdd()
                                Else
                                    TxtNbr0.Text = TxtNbr4.Text
                                    TxtNbr1.Text = TxtNbr4.Text
                                    TxtNbr3.Text = TxtNbr4.Text
                                    PrcHighLowA()
                                End If
                            End If

                        End If

                    End If

                    ' The box-4 block either resets T1 to 0 or leaves it at 4, so a single Enter
                    ' never runs both lookups.
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' With Para2 "IN", only an exact ITMREC match is accepted. The match
                            ' becomes both PageBeginItem and InsertRec, and LOdrQtNbrAdd runs
                            ' instead of the item grid reload. T1 is not reset on this path.
                            If ProSinMdl01.Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                    InsertRec = Rs1.Fields("ITMREC").Value
                                    LOdrQtNbrAdd()
                                Else
                                    ' On a miss, DGd1 is rebuilt by LodrQtItemShow at the
                                    ' unchanged PageBeginItem.
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    DGd1.Rows.Clear()
                                    LodrQtItemShow()
                                End If
                            Else
                                Rs1.Requery()
                                ' The seek index depends on ItmOrCsRec. With "CSREC", the text is
                                ' matched against the CSREC index, but the value stored is still
                                ' the record's ITMREC field. The index is chosen again after each
                                ' Requery.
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
                                    ' Same fallback as the other searches: the key after the
                                    ' BeforeEQ position with no prefix check, otherwise the key
                                    ' before the AfterEQ position.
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
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                ' After any outcome in this path, T1 returns to 0 and the item
                                ' grid is rebuilt from PageBeginItem.
                                T1 = 0
                                DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If
                        End If
                    End If

                End If
            End If

            ' PageDown for ODAD and QTAD is checked whatever Para2 holds. It comes after the Enter
            ' and arrow code, and a keypress has one KeyCode, so only one of them acts.
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                If e.KeyCode = Keys.Next Then   'Pagedown 翻頁 .

                    ' With boxes 0 to 3 all blank, PageDown leaves the form. Each recordset is
                    ' closed and its RsOp flag set to "N" so other code sees it closed, then
                    ' control passes to EXPALL.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        ' For GoVer values other than "LOCAL" and "AZURE", each recordset's
                        ' connection is closed as well. For those two values, only the recordsets
                        ' are closed here.
                        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                            Rs1.Close()
                            Conn1.Close()
                            ProSinMdl01.RsOp1 = "N"

                            RsAuto.Close()
                            ConnAuto.Close()
                            ProSinMdl01.RsOpAuto = "N"

                            Rs3.Close()
                            Conn3.Close()
                            ProSinMdl01.RsOp3 = "N"

                            Rs4.Close()
                            Conn4.Close()
                            ProSinMdl01.RsOp4 = "N"

                            ' RsOdst and RsQtst are closed only when their flags are "Y". Rs1,
                            ' RsAuto, Rs3 and Rs4 are closed without a check, so this path expects
                            ' them to be open.
                            If ProSinMdl01.RsOpOdst = "Y" Then
                                RsOdst.Close()
                                ConnOdst.Close()
                                ProSinMdl01.RsOpOdst = "N"
                            End If

                            If ProSinMdl01.RsOpQtst = "Y" Then
                                RsQtst.Close()
                                ConnQtst.Close()
                                ProSinMdl01.RsOpQtst = "N"
                            End If
                        Else
                            Rs1.Close()
                            ProSinMdl01.RsOp1 = "N"

                            RsAuto.Close()
                            ProSinMdl01.RsOpAuto = "N"

                            Rs3.Close()
                            ProSinMdl01.RsOp3 = "N"

                            Rs4.Close()
                            ProSinMdl01.RsOp4 = "N"

                            If ProSinMdl01.RsOpOdst = "Y" Then
                                RsOdst.Close()
                                ProSinMdl01.RsOpOdst = "N"
                            End If

                            If ProSinMdl01.RsOpQtst = "Y" Then
                                RsQtst.Close()
                                ProSinMdl01.RsOpQtst = "N"
                            End If
                        End If
                        ' CloseRsConn runs after the explicit closes, then this form closes before
                        ' EXPALL is shown. Exit Sub stops the price code below from running.
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                        Exit Sub
                    End If

                    ' Boxes 0 and 1 blank with box 2 filled switches to a factory-code search.
                    ' Label20 and Text20 are placed on the row under LblNbr3, with Text20 lined up
                    ' with TxtNbr3, and the handler stops there.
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
                        ' The width scales with the screen ratio: ScrRate2 = 1.2 gives 1800.
                        Text20.Width = ProSinMdl01.ScrRate2 * 1500
                        Text20.Text = ""
                        Exit Sub
                    End If

                    ' For any other PageDown, MFA is cleared and ScreenTurns set to "1" before the
                    ' price step.
                    ExpTableStru.MFA = ""
                    ScreenTurns = "1"

                    ' GoVer chooses the price routine: PrcHighLowA with T1 reset, or
                    ' GetPrcForLocal for "LOCAL" and "AZURE".
                    If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                        T1 = 0
                        PrcHighLowA()
                    Else
                        GetPrcForLocal()
                    End If

                End If

            End If

            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "QTAM" Then

                ' For ODAM and QTAM, PageDown acts only while Para2 is AD or IN.
                If ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                    If e.KeyCode = Keys.Next Then   'Pagedown 翻頁.

                        ' With boxes 0 to 3 blank, PageDown switches to "AM" mode and reloads
                        ' DGd1.
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then

                            ' "AM" is in the search-mode list near the top, so later keys go
                            ' through the Enter-only handling.
                            ProSinMdl01.Para2 = "AM"    '如果是訂單或報價 .

                            OperMode = "AM"
                            T1 = 0

                            DGd1.Rows.Clear()
                            LodrQtItemShow()
                            Exit Sub
                        End If

                        ' This is the same factory-code prompt as in ODAD/QTAD mode.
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
                            Text20.Width = ProSinMdl01.ScrRate2 * 1500
                            Text20.Text = ""
                            Exit Sub
                        End If

                        ' Otherwise the same price step as ODAD/QTAD runs: MFA cleared,
                        ' ScreenTurns set to "1", then PrcHighLowA or GetPrcForLocal according to
                        ' GoVer.
                        ExpTableStru.MFA = ""
                        ScreenTurns = "1"

                        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                            T1 = 0
                            PrcHighLowA()
                        Else
                            GetPrcForLocal()
                        End If
                    End If
                End If
            End If
        End If

    End Sub


End Class
