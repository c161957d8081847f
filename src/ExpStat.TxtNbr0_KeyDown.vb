' Handles Enter or PageDown in the TxtNbr0 box by moving the form's paging start point to the
' record that best matches the typed value, then redrawing the statistics from there. The OptKind1
' option and the OperMode string together choose which Rs1 index to search (NBR, TQTY or TBUYAMT)
' and which display routine runs afterward. Every search follows the same three-step ladder on
' Rs1: an exact Seek, then the record just after the typed value, then a seek from the other side.
' The result is left in the form-level fields PageBeginItem and, for the OptKind1 number search
' only, PageBeginItem2.
Imports ADODB
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing happens for other keys, for blank or all-space text, or for an OperMode other than
    ''' NBR, QTY or AMT, because the redraw is only called inside a matched mode block.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr0.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            ' When OptKind1 is checked, the number search uses the NBRPINO index, stores both NBR
            ' and PINUMBER, and redraws through StatEachItemChkShow. Otherwise the Else branch
            ' uses NBRCSTM, stores only NBR, and redraws through StatCstmChkShow. The QTY and AMT
            ' searches are the same in both branches except for that final call.
            If Me.OptKind1.Checked = True Then
                If Trim(TxtNbr0.Text) <> "" Then
                    If OperMode = "NBR" Then
                        ' Requery refreshes Rs1 from its source before each Seek. Index is set
                        ' again right after it so that each Seek runs against this index.
                        Rs1.Requery()
                        Rs1.Index = "NBRPINO"

                        ' This is the exact-match attempt. A Seek that finds nothing leaves Rs1 at
                        ' EOF, and the next test relies on that.
                        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)

                        ' The redraw after this whole If block runs whether or not a record was
                        ' found.
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1("NBR").Value
                            PageBeginItem2 = Rs1("PINUMBER").Value
                        Else
                            ' Worked example with index keys 100, 200 and 300: typing 150 misses
                            ' the exact seek, adSeekBeforeEQ lands on 100, and MoveNext steps to
                            ' 200, which becomes the start point. Typing 400 lands on 300,
                            ' MoveNext runs past the end, and message [2] is shown.
                            Rs1.Requery()
                            Rs1.Index = "NBRPINO"
                            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("NBR").Value
                                    PageBeginItem2 = Rs1("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    ' The start values are kept unchanged, so the redraw below
                                    ' shows the same page as before.
                                    PageBeginItem = PageBeginItem
                                    PageBeginItem2 = PageBeginItem2
                                End If
                            Else
                                ' This runs only when no key at or before the typed value exists.
                                ' For example, typing 50 against keys 100, 200 and 300 makes
                                ' adSeekAfterEQ land on 100. MovePrevious then steps to BOF and
                                ' message [3] appears, so a value below the smallest key does not
                                ' move the page.
                                Rs1.Requery()
                                Rs1.Index = "NBRPINO"
                                Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("NBR").Value
                                        PageBeginItem2 = Rs1("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    ' Both one-sided seeks ended at EOF, which means the index
                                    ' holds no keys at all. The start values are left untouched
                                    ' here as well.
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If

                        '--將重新搜尋的資料顯示, 並令所有拆分項目也同時顯示 --
                        Call StatEachItemChkShow()
                    End If

                    ' The QTY search mirrors the number search on the TQTY index but stores only
                    ' the quantity. TxtNbr0 must hold text that CDbl can convert, because the seek
                    ' key is numeric and a conversion failure is not caught in this handler.
                    If OperMode = "QTY" Then
                        Rs1.Requery()
                        Rs1.Index = "TQTY"

                        Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF = False Then
                            ' In this mode PageBeginItem holds the TQTY value itself rather than a
                            ' number, so what the field means depends on OperMode.
                            PageBeginItem = Rs1("TQTY").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "TQTY"
                            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                ' If MoveNext lands past the last TQTY key, message [2] reports
                                ' it. For example, typing 400 against keys 100, 200 and 300
                                ' reaches that case.
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("TQTY").Value
                                Else
                                    MsgBox("找不到此種系列的數量 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "TQTY"
                                Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("TQTY").Value
                                    Else
                                        MsgBox("找不到此種系列的數量 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的數量 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        '--將重新搜尋的資料顯示, 並令所有拆分項目也同時顯示 --
                        Call StatEachItemChkShow()
                    End If

                    ' The AMT search uses the same ladder on the TBUYAMT index, converting the
                    ' typed text with CDbl and storing the TBUYAMT value found.
                    If OperMode = "AMT" Then
                        Rs1.Requery()
                        Rs1.Index = "TBUYAMT"

                        Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1("TBUYAMT").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "TBUYAMT"

                            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekBeforeEQ)

                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("TBUYAMT").Value
                                Else
                                    MsgBox("找不到此種系列的金額 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "TBUYAMT"

                                ' Reached only when no TBUYAMT key lies at or below the typed
                                ' amount. Stepping back from the first key at or above it then
                                ' hits BOF, which triggers message [3].
                                Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekAfterEQ)

                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("TBUYAMT").Value
                                    Else
                                        MsgBox("找不到此種系列的金額 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的金額 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' The redraw runs after every AMT outcome, including the message cases,
                        ' and shows whatever start point PageBeginItem now holds.
                        Call StatEachItemChkShow()
                    End If
                End If
            Else
                ' This is the branch for OptKind1 unchecked. Its ladders and messages match the
                ' checked branch, so a change to one usually needs the same change in the other.
                If Trim(TxtNbr0.Text) <> "" Then
                    If OperMode = "NBR" Then
                        Rs1.Requery()
                        ' The number search here uses NBRCSTM. Unlike the NBRPINO path,
                        ' PageBeginItem2 is never assigned, so it keeps whatever value it held
                        ' before.
                        Rs1.Index = "NBRCSTM"
                        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1("NBR").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "NBRCSTM"
                            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("NBR").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "NBRCSTM"
                                Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("NBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' StatCstmChkShow takes the place of StatEachItemChkShow in this branch
                        ' for all three modes.
                        Call StatCstmChkShow()
                    End If

                    ' The quantity search is identical to the checked-branch version on TQTY. Only
                    ' the redraw routine that follows differs.
                    If OperMode = "QTY" Then
                        Rs1.Requery()
                        Rs1.Index = "TQTY"

                        Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1("TQTY").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "TQTY"
                            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("TQTY").Value
                                Else
                                    MsgBox("找不到此種系列的數量 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "TQTY"
                                Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("TQTY").Value
                                    Else
                                        MsgBox("找不到此種系列的數量 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的數量 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        '--將重新搜尋的資料顯示, 並令所有拆分項目也同時顯示 --
                        Call StatCstmChkShow()
                    End If

                    ' The amount search is identical to the checked-branch version on TBUYAMT,
                    ' again differing only in the redraw call.
                    If OperMode = "AMT" Then
                        Rs1.Requery()
                        Rs1.Index = "TBUYAMT"

                        Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)

                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1("TBUYAMT").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "TBUYAMT"

                            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekBeforeEQ)

                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("TBUYAMT").Value
                                Else
                                    MsgBox("找不到此種系列的金額 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "TBUYAMT"

                                Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekAfterEQ)

                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1("TBUYAMT").Value
                                    Else
                                        MsgBox("找不到此種系列的金額 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的金額 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' This runs after every AMT outcome in this branch, found or not.
                        Call StatCstmChkShow()
                    End If
                End If
            End If
        End If
    End Sub

End Class
