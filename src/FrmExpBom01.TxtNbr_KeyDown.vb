' Turns keystrokes in the TxtNbr boxes into list positioning, focus moves and record edits for the
' BOM screen. Nothing happens unless Para is "BOM". TxtR1Show then picks the mode: "A000" seeks
' Rs2, "BOM" seeks Rs1, and "PARTS" works on Rs5 in the way Para3 sets ("AD", "AM" or "XX"). Each
' path sets the shared PageBeginItem, and often BeginShow, before it calls a list routine to
' redraw. TxtR1_Click copies a clicked TxtR1 row into box 0 and calls a seek routine chosen by the
' same TxtR1Show mode.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any key goes through this handler, but only Enter, PageDown, Up and Down do anything, and
    ''' each only in certain modes and boxes.
    ''' </summary>
    Private Sub TxtNbr_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Txt35 As Object
        Dim Xi As Integer
        ' The tab order is reset on every key so that Tabindex always equals the array slot (0 to
        ' 4), which the branches below use to tell which box sent the key.
        For Xi = 0 To 4
            TxtNbr(Xi).TabIndex = Xi
        Next Xi
        ' The sender is held late-bound, so Txt35.Tabindex is resolved at run time.
        Txt35 = sender
        If Para = "BOM" Then
            If TxtR1Show = "A000" Then
                If Txt35.Tabindex = 1 Then
                    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                        ' Blank or space-only text skips both the seek and the redraw.
                        If Trim(TxtNbr(1).Text) <> "" Then
                            ' An exact match starts the list at that key. Otherwise the code seeks
                            ' the key at or before the text and steps forward, or the key at or
                            ' after it and steps back, staying on it when it is the first key.
                            Rs2.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekFirstEQ)
                            ' For example, with keys A100, A200 and A300: typing A150 lands on
                            ' A200; A050 lands on A100; A400 finds no later key, so message [2]
                            ' shows.
                            If Rs2.EOF Then
                                Rs2.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("OURNBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs2.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Not Rs2.EOF Then
                                        Rs2.MovePrevious()
                                        If Rs2.BOF Then Rs2.MoveNext()
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("OURNBR").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            Else
                                PageBeginItem = Rs2.Fields("OURNBR").Value
                            End If
                            ' The list is redrawn even after a message; PageBeginItem then keeps
                            ' its earlier value.
                            A000ListItemShow()
                        End If
                    End If
                End If
            End If

            ' Same search as the A000 block, but on Rs1 keyed by PRONBR, with a redraw by
            ' BomListItemShow.
            If TxtR1Show = "BOM" Then
                If Txt35.Tabindex = 1 Then
                    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                        If Trim(TxtNbr(1).Text) <> "" Then
                            Rs1.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF Then
                                Rs1.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("PRONBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MovePrevious()
                                        If Rs1.BOF Then Rs1.MoveNext()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("PRONBR").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            Else
                                PageBeginItem = Rs1.Fields("PRONBR").Value
                            End If
                            BomListItemShow()
                        End If
                    End If
                End If
            End If

            If TxtR1Show = "PARTS" Then

                ' In "AD" mode, Up, Down and Enter move focus only among boxes 1 to 3, and
                ' PageDown saves or redraws.
                If Para3 = "AD" Then
                    ' Up from box 1, or from box 0, stays on box 1.
                    If e.KeyCode = System.Windows.Forms.Keys.Up Then
                        If Txt35.Tabindex > 1 Then
                            TxtNbr(Txt35.Tabindex - 1).Focus()
                        Else
                            TxtNbr(1).Focus()
                        End If
                    End If
                    ' Down from box 3 or higher wraps to box 1; from box 0 it goes to box 1.
                    If e.KeyCode = System.Windows.Forms.Keys.Down Then
                        If Txt35.Tabindex < 3 Then
                            TxtNbr(Txt35.Tabindex + 1).Focus()
                        Else
                            TxtNbr(1).Focus()
                        End If
                    End If

                    ' Enter from box 4 changes nothing, since only boxes below 3 or exactly 3 are
                    ' handled.
                    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                        If Txt35.Tabindex < 3 Then
                            TxtNbr(Txt35.Tabindex + 1).Focus()
                        Else
                            If Txt35.Tabindex = 3 Then
                                TxtNbr(1).Focus()
                            End If
                        End If
                    End If
                    If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                        ' For SELRELIA, an empty field 1 means show the list from the last Rs5
                        ' record. A filled one is checked for duplicates before it is added.
                        If CaseType = "SELRELIA" Then
                            If Trim(TxtNbr(1).Text) = "" Then
                                ' With no records at all, PageBeginItem keeps its earlier value
                                ' and the list is still drawn.
                                If Not (Rs5.BOF And Rs5.EOF) Then
                                    Rs5.MoveLast()
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                End If
                                BeginShow = "N"
                                BomPartsItemShow()
                            Else
                                If CaseType = "SELRELIA" Then
                                    ' The typed text goes to MON when RightGrade is "1" or
                                    ' FelProOpen is "Y"; the box is then reset to MATN. Otherwise
                                    ' the typed text becomes MATN, the key used for the duplicate
                                    ' check below.
                                    If RightGrade <> "1" Then
                                        If FelProOpen = "Y" Then
                                            MON = Trim(TxtNbr(1).Text)
                                            TxtNbr(1).Text = MATN
                                            Text1(0).Text = MON
                                            Text1(1).Text = MATN
                                        Else
                                            MATN = Trim(TxtNbr(1).Text)
                                            MON = MON
                                        End If
                                    Else
                                        MON = Trim(TxtNbr(1).Text)
                                        TxtNbr(1).Text = MATN
                                    End If
                                Else

                                End If
                                ' Rs5 is searched on its MATNBR index and then put back on the PNO
                                ' index on both outcomes, so MatListAdd1 and BomPartsItemShow run
                                ' with Rs5 ordered by PNO.
                                Rs5.Requery()
                                Rs5.Index = "MATNBR"
                                Rs5.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
                                If Rs5.EOF Then
                                    Rs5.Requery()
                                    Rs5.Index = "PNO"
                                    MatListAdd1()
                                Else
                                    Rs5.Requery()
                                    Rs5.Index = "PNO"
                                    MsgBox("此分件在 BOM 結構表中已經有了 !!! 不能再加 !!!!")
                                    ' PNO is read from whatever record Rs5 is on after the requery
                                    ' and index change, not from the duplicate it found.
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                    BeginShow = "N"
                                    BomPartsItemShow()
                                End If
                            End If
                        Else
                            ' Outside SELRELIA, an empty box 1 calls FormRenew and a filled one
                            ' adds directly with no duplicate check.
                            If Trim(TxtNbr(1).Text) = "" Then
                                FormRenew()
                            Else
                                MatListAdd1()
                            End If
                        End If
                    End If
                End If

                ' "AM" mode moves focus like "AD", except that Enter from box 3 or higher leaves
                ' the grid for TxtGmakeNo.
                If Para3 = "AM" Then
                    If e.KeyCode = System.Windows.Forms.Keys.Up Then
                        If Txt35.Tabindex > 1 Then
                            TxtNbr(Txt35.Tabindex - 1).Focus()
                        Else
                            TxtNbr(1).Focus()
                        End If
                    End If
                    If e.KeyCode = System.Windows.Forms.Keys.Down Then
                        If Txt35.Tabindex < 3 Then
                            TxtNbr(Txt35.Tabindex + 1).Focus()
                        Else
                            TxtNbr(1).Focus()
                        End If
                    End If
                    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                        If Txt35.Tabindex < 3 Then
                            TxtNbr(Txt35.Tabindex + 1).Focus()
                        Else
                            TxtGmakeNo.Focus()
                        End If
                    End If
                    ' PageDown writes to the record Rs5 is currently on. An empty box 1 only
                    ' redraws from that record's PNO.
                    If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                        If Trim(TxtNbr(1).Text) = "" Then
                            PageBeginItem = Rs5.Fields("PNO").Value
                            BeginShow = "N"
                            BomPartsItemShow()
                        Else
                            If RightGrade = "1" Then
                                ' A non-numeric quantity leaves AQ unchanged, but Update still
                                ' runs and commits any other pending edits on the record.
                                If IsNumeric(TxtNbr(3).Text) Then Rs5.Fields("AQ").Value = CDbl(TxtNbr(3).Text)
                                Rs5.Update()
                                MatListAdd1()
                            Else
                                ' The material is looked up in Rs4 using the trimmed field 1 text.
                                ' If it is not found, nothing is written and the list is only
                                ' redrawn.
                                Rs4.Requery()
                                Rs4.Index = "MATNBR"
                                Rs4.Seek(Trim(TxtNbr(1).Text), ADODB.SeekEnum.adSeekFirstEQ)
                                ' When it is found, the material name from Rs4 is copied into
                                ' MATDES, AQ is set from box 3 if numeric, and the row is saved
                                ' before the redraw.
                                If Not Rs4.EOF Then
                                    Rs5.Fields("MATDES").Value = Rs4.Fields("MATNME01").Value
                                    If IsNumeric(TxtNbr(3).Text) Then Rs5.Fields("AQ").Value = CDbl(TxtNbr(3).Text)
                                    Rs5.Update()
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                    BeginShow = "N"
                                    BomPartsItemShow()
                                Else
                                    PageBeginItem = Rs5.Fields("PNO").Value
                                    BeginShow = "N"
                                    BomPartsItemShow()
                                End If
                            End If
                        End If
                    End If
                End If

                ' "XX" mode reacts only in box 0, where Enter and PageDown behave alike: an empty
                ' box redraws the parts list and a filled one calls MatListAdd1.
                If Para3 = "XX" Then
                    If Txt35.Tabindex = 0 Then
                        If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                            If Trim(TxtNbr(0).Text) = "" Then
                                BomPartsItemShow()
                            Else
                                MatListAdd1()
                            End If
                        End If
                        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                            If Trim(TxtNbr(0).Text) = "" Then
                                BomPartsItemShow()
                            Else
                                MatListAdd1()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index is the clicked TxtR1 row; the copied text goes into box 0, while the A000 and BOM
    ''' searches in the key handler read box 1.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)
        ' Only rows 0 to 9 are handled; any other index does nothing.
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Then
            TxtNbr(0).Text = TxtR1(Index).Text
            ' The seek follows the mode: PARTS uses BomPartsItemSeek and every other TxtR1Show
            ' value uses MatDesListItemSeek.
            If TxtR1Show = "PARTS" Then
                BomPartsItemSeek()
            Else
                MatDesListItemSeek()
            End If
        End If
    End Sub

End Class
