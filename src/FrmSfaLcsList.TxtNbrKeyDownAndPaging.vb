' Handles keys, clicks and paging on a list form that browses the ADODB recordset Rs1 through its
' active index, SNME or CODE. The TxtNbr boxes drive the flow: box 0 adds an entry or resets the
' form, and boxes 1 and 4 jump the list to a typed key. Each jump or page step only moves the
' shared PageBeginItem, reading PageEndItem for paging down, and then calls OdrRmkItemShow or
' FctyListItemShow to redraw. Para picks the branch in the key handler, and TxtR1Show picks it for
' paging and for the search prompt. CsFaKeyF2Seek shows, clears and focuses box 4 before a box-4
' search.
Imports ADODB

Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    Private Sub TxtNbr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim i As Integer
        Dim F As Object

        ' TabIndex is reset to 0 to 5 on every key press, so the sender's TabIndex tells which box
        ' raised the event; every branch below relies on this.
        For i = 0 To 5
            TxtNbr(i).TabIndex = i
        Next i

        ' Declared as Object, so TabIndex is read late-bound without a cast.
        F = sender

        ' Order-remark modes, where the page start is always taken from the SNME field.
        If Para = "CHODRMK" Or Para = "TWODRMK" Then
            ' In box 0, Page Down (Keys.Next) and Enter act the same. Text that is blank or only
            ' spaces, after Trim, resets the form through FormRenew; any other text goes to
            ' OdrRmkAdd.
            If F.TabIndex = 0 Then
                If e.KeyCode = Keys.Next Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        Call FormRenew()
                    Else
                        Call OdrRmkAdd()
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        Call FormRenew()
                    Else
                        Call OdrRmkAdd()
                    End If
                End If
            End If
            If F.TabIndex = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        ' Jump search on the current index: an exact key first, then the next key
                        ' after the typed text, then the first key when the text sorts before every
                        ' key. If all fail, the start key is kept and the same page is redrawn.
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        ' Seek leaves the recordset at EOF when it finds nothing, so each EOF test
                        ' here is the not-found check for that step.
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    ' Example with keys B and D and typed text A: BeforeEQ finds
                                    ' nothing, AfterEQ lands on B, MovePrevious reaches BOF, and
                                    ' MoveNext returns to B, so the page starts at B.
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        PageBeginItem = Rs1.Fields("SNME").Value
                                    Else
                                        Rs1.MoveNext()
                                        PageBeginItem = Rs1.Fields("SNME").Value
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                End If
                            End If
                        End If
                        ' The redraw runs on every outcome, so a failed search repaints the same
                        ' page.
                        Call OdrRmkItemShow()
                    End If
                End If
            End If
            ' Box 4 is the search prompt opened by CsFaKeyF2Seek. Requery refreshes Rs1 and the
            ' index is set to SNME before each seek, so the search goes by short name whatever
            ' index was active.
            If F.TabIndex = 4 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(4).Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "SNME"
                        Rs1.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "SNME"
                            Rs1.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    ' Unlike box 1, the next key counts only if it starts with the
                                    ' typed text. With keys AA and ABC, typing AB finds no exact
                                    ' key, BeforeEQ lands on AA, and the next key ABC passes. With
                                    ' keys AA and AC, AC fails and the page stays.
                                    If Mid(Rs1.Fields("SNME").Value, 1, Len(Trim(TxtNbr(4).Text))) = Trim(TxtNbr(4).Text) Then
                                        PageBeginItem = Rs1.Fields("SNME").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !!")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Text that sorts before every key gets no AfterEQ fallback here,
                                ' so the page start does not move.
                                MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !!")
                            End If
                        End If
                        Call OdrRmkItemShow()
                    End If

                End If
            End If
        End If

        ' Factory and material modes. Rs1 may use either index, so PageBeginItem takes the field
        ' of the active index, and later Seek calls on it match that index.
        If Para = "CHPARTSFA" Or Para = "TWPARTSFA" Or Para = "CHMATIFA" Or Para = "TWMATIFA" Then
            If F.TabIndex = 0 Then
                If e.KeyCode = Keys.Next Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        Call FormRenew()
                    Else
                        ' ScreenTurns is set to "1" before each FctyListAdd call from box 0,
                        ' whether Enter or Page Down was pressed.
                        ScreenTurns = "1"
                        Call FctyListAdd()
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        Call FormRenew()
                    Else
                        ScreenTurns = "1"
                        Call FctyListAdd()
                    End If
                End If
            End If
            If F.TabIndex = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        ' Same three-step search as remark box 1, but with no Requery or index
                        ' change, so it searches whichever index is active.
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            If Rs1.Index = "SNME" Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                PageBeginItem = Rs1.Fields("CODE").Value
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    If Rs1.Index = "SNME" Then
                                        PageBeginItem = Rs1.Fields("SNME").Value
                                    Else
                                        PageBeginItem = Rs1.Fields("CODE").Value
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        If Rs1.Index = "SNME" Then
                                            PageBeginItem = Rs1.Fields("SNME").Value
                                        Else
                                            PageBeginItem = Rs1.Fields("CODE").Value
                                        End If
                                    Else
                                        Rs1.MoveNext()
                                        If Rs1.Index = "SNME" Then
                                            PageBeginItem = Rs1.Fields("SNME").Value
                                        Else
                                            PageBeginItem = Rs1.Fields("CODE").Value
                                        End If
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                End If
                            End If
                        End If
                        Call FctyListItemShow()
                    End If
                End If
            End If
            If F.TabIndex = 4 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(4).Text) <> "" Then
                        ' Same as remark box 4 except that the active index is kept, so the match
                        ' and prefix test use CODE when that index is active.
                        Rs1.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            If Rs1.Index = "SNME" Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                PageBeginItem = Rs1.Fields("CODE").Value
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    ' This prefix test reads the SNME field when the active index
                                    ' is SNME, otherwise the CODE field.
                                    If Mid(Rs1.Fields(IIf(Rs1.Index = "SNME", "SNME", "CODE")).Value, 1, Len(Trim(TxtNbr(4).Text))) = Trim(TxtNbr(4).Text) Then
                                        If Rs1.Index = "SNME" Then
                                            PageBeginItem = Rs1.Fields("SNME").Value
                                        Else
                                            PageBeginItem = Rs1.Fields("CODE").Value
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !!")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !!")
                            End If
                        End If
                        Call FctyListItemShow()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Indices 0 to 9 all act the same. Box 0 gets TxtR1(1) under the SNME index and TxtR1(0)
    ''' otherwise, whichever index was clicked, and then CsFaListItemSeek runs.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal index As Integer)

        If index = 0 Or index = 1 Or index = 2 Or index = 3 Or index = 4 Or index = 5 Or index = 6 Or index = 7 Or index = 8 Or index = 9 Then
            If Rs1.Index = "SNME" Then
                TxtNbr(0).Text = TxtR1(1).Text
            Else
                TxtNbr(0).Text = TxtR1(0).Text
            End If
            Call CsFaListItemSeek()
        End If
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to 15 records from the current PageBeginItem, stopping at
    ''' the first record, then redraws.
    ''' </summary>
    Public Sub PageUpSub()
        If TxtR1Show = "CSLIST" Then
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                DD = 1
                ' DD counts the successful steps back. Example: if the page starts at the 5th
                ' record, four steps reach the 1st, the fifth MovePrevious hits BOF, and MoveNext
                ' returns to the 1st, which becomes the start.
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' If the current start key is no longer in the index, the start is kept and the
                ' same page is redrawn.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call OdrRmkItemShow()
        End If

        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            ' Same walk back as the CSLIST branch, but the start takes SNME or CODE to match the
            ' active index.
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            Call FctyListItemShow()

        End If
    End Sub

    ''' <summary>
    ''' The next page begins at PageEndItem when that key is still found in the active index.
    ''' Otherwise the start is kept and the same page is redrawn.
    ''' </summary>
    Public Sub PageDownSub()
        If TxtR1Show = "CSLIST" Then
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call OdrRmkItemShow()
        End If

        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            Call FctyListItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Both list modes open the same search prompt; any other TxtR1Show value does nothing.
    ''' </summary>
    Public Sub SeekItemSub()
        If TxtR1Show = "CSLIST" Then
            Call CsFaKeyF2Seek()
        End If
        If TxtR1Show = "FALIST" Then
            Call CsFaKeyF2Seek()
        End If

    End Sub

    ''' <summary>
    ''' Sets up the search row: the label explains what to type, and box 4 is cleared, sized and
    ''' focused, so the next Enter there runs the TabIndex 4 branch of TxtNbr_KeyDown.
    ''' </summary>
    Public Sub CsFaKeyF2Seek()

        If TxtR1Show = "CSLIST" Then
            LblNbr(1).Visible = True
            LblNbr(1).AutoSize = True
            LblNbr(1).TextAlign = ContentAlignment.MiddleRight
            ' ScrRate scales vertical sizes and ScrRate2 horizontal ones. The label spans from 0
            ' to 6500 units and box 4 starts at 6500 on the same row.
            LblNbr(1).Top = ScrRate * 300
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 6500
            LblNbr(1).Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr(4).Visible = True
            TxtNbr(4).Top = ScrRate * 300
            TxtNbr(4).Left = ScrRate2 * 6500
            TxtNbr(4).Height = ScrRate * 300
            TxtNbr(4).Width = ScrRate2 * 2000
            TxtNbr(4).Text = ""
            ' Customer short names are limited to 14 characters in the CSLIST prompt.
            TxtNbr(4).MaxLength = 14
            TxtNbr(4).Focus()
        End If
        If TxtR1Show = "FALIST" Then
            LblNbr(1).Visible = True
            LblNbr(1).AutoSize = True
            LblNbr(1).TextAlign = ContentAlignment.MiddleRight
            LblNbr(1).Top = ScrRate * 300
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 6500
            ' The prompt follows the active index, asking for a factory short name or a factory
            ' code. Both share the 8-character limit set below.
            If Rs1.Index = "SNME" Then
                LblNbr(1).Text = "請先輸入一個工廠簡名後, 按 ENTER 鍵 !  "
            Else
                LblNbr(1).Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
            End If

            TxtNbr(4).Visible = True
            TxtNbr(4).Top = ScrRate * 300
            TxtNbr(4).Left = ScrRate2 * 6500
            TxtNbr(4).Height = ScrRate * 300
            TxtNbr(4).Width = ScrRate2 * 2000
            TxtNbr(4).Text = ""
            TxtNbr(4).MaxLength = 8
            TxtNbr(4).Focus()
        End If
    End Sub


End Class
