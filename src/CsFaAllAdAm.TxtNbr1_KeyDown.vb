' Handles the Enter key in the TxtNbr1 search box by moving the current list page to the record
' whose key matches the typed text, with the list kind chosen by the form-level Para value. Each
' branch trims the text, seeks it through the current index of the shared recordset Rs1 (or RsAuto
' for ALL), and stores the key it lands on in PageBeginItem. When no exact key exists, the code
' falls back to a neighbouring record, and some branches also check that this record still starts
' with the typed text. After the search, each branch calls its own ItemShow routine to redraw,
' except BIGCLASS with no match, which sets Para2 to "AD" and calls BigClassAdAm to enter the text
' as a new class.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every branch acts only on Enter with non-empty trimmed text, so other keys and
    ''' whitespace-only input do nothing. The Para blocks are separate If statements tested in
    ''' order, not an ElseIf chain.
    ''' </summary>
    Private Sub TxtNbr1_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr1.KeyDown
        If Para = "BIGCLASS" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    ' BigCHave is cleared on every Enter so that an "N" left by an earlier failed
                    ' search cannot send this search into add mode.
                    BigCHave = ""
                    ' adSeekFirstEQ puts the cursor on the first record whose index key equals the
                    ' text exactly. When there is no such key, ADO leaves the cursor at EOF, which
                    ' the next test checks.
                    Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                    Else
                        ' With no exact match, adSeekBeforeEQ lands on the nearest key that sorts
                        ' before the text. The MoveNext below then steps to the first key that
                        ' sorts after it.
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            ' AndAlso stops the Fields read from running at EOF. The test compares
                            ' the first Len(text) characters of CODE with the text. With keys
                            ' "A0", "A12" and "B01", typing "A1" lands on "A12", and
                            ' Mid("A12",1,2) = "A1" accepts it. With keys "A0" and "B01" it lands
                            ' on "B01", the test fails and the text is treated as a new class.
                            If Not Rs1.EOF AndAlso Mid(Rs1.Fields("CODE").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1.Fields("CODE").Value
                            Else
                                ' Setting BigCHave to "N" is what routes control to the add screen
                                ' once the message is closed. PageBeginItem keeps its earlier
                                ' value.
                                BigCHave = "N"
                                MsgBox("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Reached when even the before-or-equal seek finds nothing. The same
                            ' new-class path follows, and PageBeginItem is left untouched.
                            BigCHave = "N"
                            MsgBox("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ")
                        End If

                    End If
                    ' BigCHave chooses between redrawing the list from PageBeginItem and switching
                    ' to add mode. Para2 is set to "AD" before BigClassAdAm runs, so that
                    ' assignment must stay ahead of the call.
                    If BigCHave <> "N" Then
                        BigClassItemShow()
                    Else
                        Para2 = "AD"
                        BigClassAdAm()
                    End If
                End If
            End If
        End If

        ' SETUNIT reads the UNIT column and, unlike BIGCLASS, accepts whatever neighbouring record
        ' it reaches without a prefix test. The page can therefore start at a key that does not
        ' begin with the typed text.
        If Para = "SETUNIT" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("UNIT").Value
                    Else
                        ' The fallback order is to seek before-or-equal and step forward; only if
                        ' that seek reaches EOF is an after-or-equal seek tried, which steps back.
                        ' Each failure point shows its own bracketed number, [1], [2] or [3], so
                        ' the message tells which step failed.
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("UNIT").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                ' The self-assignment leaves PageBeginItem as it was, so UnitShow
                                ' redraws from the previous start item.
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Reached only when the before-or-equal seek hit EOF. If the
                            ' after-or-equal seek finds a record, MovePrevious steps back one, and
                            ' landing on BOF gives message [3].
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekAfterEQ)
                            If Not Rs1.EOF Then
                                Rs1.MovePrevious()
                                If Not Rs1.BOF Then
                                    PageBeginItem = Rs1.Fields("UNIT").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Message [1] leaves PageBeginItem unchanged and the cursor at
                                ' EOF, and the code still goes on to UnitShow.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If

                    End If
                    ' Runs on every non-empty Enter in this branch, whether or not a record was
                    ' found.
                    UnitShow()
                End If
            End If
        End If
        ' CSLIST repeats the SETUNIT search on the SNME column, with the same fallbacks and
        ' numbered messages, and redraws with CsListItemShow.
        If Para = "CSLIST" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekAfterEQ)
                            If Not Rs1.EOF Then
                                Rs1.MovePrevious()
                                If Not Rs1.BOF Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If

                    End If
                    CsListItemShow()
                End If
            End If
        End If
        ' FALIST does no Requery and searches through whichever index Rs1 already has. Only the
        ' CODE and SNME indexes are handled, so with any other index Enter does nothing here.
        If Para = "FALIST" Then
            If e.KeyCode = Keys.Enter Then
                ' With the CODE index, the CODE column supplies PageBeginItem on every path that
                ' finds a record.
                If Rs1.Index = "CODE" Then
                    If Trim(TxtNbr1.Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("CODE").Value
                        Else
                            ' Same two-stage fallback as SETUNIT: forward from the nearest lower
                            ' key, then back from the nearest higher key. There is no prefix
                            ' check.
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("CODE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        PageBeginItem = Rs1.Fields("CODE").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If

                        End If
                        ' Redraws after every non-empty search under the CODE index, including
                        ' searches that ended in a message.
                        FctyListItemShow()
                    End If
                End If
                ' With the SNME index, the logic mirrors the CODE branch but reads the SNME column
                ' for PageBeginItem.
                If Rs1.Index = "SNME" Then
                    If Trim(TxtNbr1.Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        PageBeginItem = Rs1.Fields("SNME").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If

                        End If
                        ' Both FALIST index branches share the same redraw routine.
                        FctyListItemShow()
                    End If
                End If
            End If
        End If

        ' ALL works on RsAuto rather than Rs1 and picks its branch from RsAuto.Index, handling NBR
        ' and OURNBR.
        If Para = "ALL" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    If RsAuto.Index = "NBR" Then
                        ' Requery reloads RsAuto from its source, so records added or changed
                        ' since it was opened can be found. Index is assigned again straight
                        ' after, so the Seek uses the same index that selected this branch.
                        RsAuto.Requery()
                        RsAuto.Index = "NBR"
                        RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not RsAuto.EOF Then
                            ' An exact hit stores the column named by IndexField, whereas the
                            ' fallback paths below store the NBR column itself.
                            PageBeginItem = RsAuto.Fields(IndexField).Value
                        Else
                            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not RsAuto.EOF Then
                                RsAuto.MoveNext()
                                If Not RsAuto.EOF Then
                                    ' The record after the nearest lower key is accepted only if
                                    ' its NBR starts with the typed text, the same prefix test
                                    ' used by BIGCLASS.
                                    If Mid(RsAuto.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = RsAuto.Fields(IndexField).Value
                                    Else
                                        ' On any miss, the message is shown and the list restarts
                                        ' at the first record. Every path in this branch therefore
                                        ' sets PageBeginItem, unlike SETUNIT, where a miss leaves
                                        ' it unchanged.
                                        MsgBox("沒有此系列的 [原廠編號] !!")
                                        RsAuto.MoveFirst()
                                        PageBeginItem = RsAuto.Fields("NBR").Value
                                    End If

                                Else
                                    MsgBox("沒有此系列的 [原廠編號] !!")
                                    RsAuto.MoveFirst()
                                    PageBeginItem = RsAuto.Fields("NBR").Value
                                End If
                            Else
                                ' Reached when no key sorts at or before the text. This branch
                                ' does not try an after-or-equal seek and goes straight to the
                                ' first record.
                                MsgBox("沒有此系列的 [原廠編號] !!")
                                RsAuto.MoveFirst()
                                PageBeginItem = RsAuto.Fields("NBR").Value
                            End If
                        End If

                        ' Redraws from PageBeginItem after both hits and restarts.
                        AllDataItemShow()
                    End If

                    ' The OURNBR branch repeats the NBR logic on the OURNBR column, with the
                    ' message naming the company number.
                    If RsAuto.Index = "OURNBR" Then
                        RsAuto.Requery()
                        RsAuto.Index = "OURNBR"
                        RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not RsAuto.EOF Then
                            PageBeginItem = RsAuto.Fields(IndexField).Value
                        Else
                            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not RsAuto.EOF Then
                                RsAuto.MoveNext()
                                If Not RsAuto.EOF Then
                                    ' Prefix test on OURNBR. For example, typing "12" with nearest
                                    ' lower key "119" moves to "120", and Mid("120",1,2) = "12"
                                    ' accepts it.
                                    If Mid(RsAuto.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = RsAuto.Fields(IndexField).Value
                                    Else
                                        MsgBox("沒有此系列的 [公司編號] !!")
                                        RsAuto.MoveFirst()
                                        PageBeginItem = RsAuto.Fields("OURNBR").Value
                                    End If

                                Else
                                    MsgBox("沒有此系列的 [公司編號] !!")
                                    RsAuto.MoveFirst()
                                    PageBeginItem = RsAuto.Fields("OURNBR").Value
                                End If
                            Else
                                MsgBox("沒有此系列的 [公司編號] !!")
                                RsAuto.MoveFirst()
                                PageBeginItem = RsAuto.Fields("OURNBR").Value
                            End If
                        End If

                        AllDataItemShow()
                    End If
                End If
            End If
        End If

        ' FCTY applies the ALL pattern to Rs1, with three indexes (NBR, OURNBR and FCTYNBR), each
        ' redrawing with FctyItemShow.
        If Para = "FCTY" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    If Rs1.Index = "NBR" Then
                        ' Requery refreshes Rs1, and the index is set again before seeking, as in
                        ' the ALL branch.
                        Rs1.Requery()
                        Rs1.Index = "NBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    ' A neighbouring record is accepted only when its NBR begins
                                    ' with the typed text. Otherwise the list falls back to the
                                    ' first record.
                                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = Rs1.Fields(IndexField).Value
                                    Else
                                        MsgBox("沒有此系列的 [原廠編號] !!")
                                        Rs1.MoveFirst()
                                        PageBeginItem = Rs1.Fields("NBR").Value
                                    End If

                                Else
                                    MsgBox("沒有此系列的 [原廠編號] !!")
                                    Rs1.MoveFirst()
                                    PageBeginItem = Rs1.Fields("NBR").Value
                                End If
                            Else
                                MsgBox("沒有此系列的 [原廠編號] !!")
                                Rs1.MoveFirst()
                                PageBeginItem = Rs1.Fields("NBR").Value
                            End If
                        End If

                        FctyItemShow()
                    End If

                    If Rs1.Index = "OURNBR" Then
                        ' Same refresh and re-index step for the company-number index.
                        Rs1.Requery()
                        Rs1.Index = "OURNBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    ' Prefix test on OURNBR. A failure shows the company-number
                                    ' message and restarts at the first record.
                                    If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = Rs1.Fields(IndexField).Value
                                    Else
                                        MsgBox("沒有此系列的 [公司編號] !!")
                                        Rs1.MoveFirst()
                                        PageBeginItem = Rs1.Fields("OURNBR").Value
                                    End If

                                Else
                                    MsgBox("沒有此系列的 [公司編號] !!")
                                    Rs1.MoveFirst()
                                    PageBeginItem = Rs1.Fields("OURNBR").Value
                                End If
                            Else
                                MsgBox("沒有此系列的 [公司編號] !!")
                                Rs1.MoveFirst()
                                PageBeginItem = Rs1.Fields("OURNBR").Value
                            End If
                        End If
                        FctyItemShow()
                    End If

                    ' The FCTYNBR branch follows the same steps on the factory-number column.
                    If Rs1.Index = "FCTYNBR" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTYNBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    ' Accepts the next record only if its FCTYNBR starts with the
                                    ' typed text, comparing the first Len(text) characters.
                                    If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = Rs1.Fields(IndexField).Value
                                    Else
                                        MsgBox("沒有此系列的 [工廠編號] !!")
                                        Rs1.MoveFirst()
                                        PageBeginItem = Rs1.Fields("FCTYNBR").Value
                                    End If

                                Else
                                    MsgBox("沒有此系列的 [工廠編號] !!")
                                    Rs1.MoveFirst()
                                    PageBeginItem = Rs1.Fields("FCTYNBR").Value
                                End If

                            Else
                                MsgBox("沒有此系列的 [工廠編號] !!")
                                Rs1.MoveFirst()
                                PageBeginItem = Rs1.Fields("FCTYNBR").Value
                            End If
                        End If

                        FctyItemShow()
                    End If

                End If
            End If
        End If
        ' SASO sets Index to SASONBR itself after Requery, so it does not depend on the index Rs1
        ' had before. Both exact and fallback paths store SASONBR.
        If Para = "SASO" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "SASONBR"

                    Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                ' For example, typing "S10" with nearest lower key "S09" moves to
                                ' the next key. "S105" passes the test, while "S2" fails and sends
                                ' the list back to the first record.
                                If Mid(Rs1.Fields("SASONBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                    PageBeginItem = Rs1.Fields("SASONBR").Value
                                Else
                                    MsgBox("沒有此系列的 [SASO編號] !!")
                                    Rs1.MoveFirst()
                                    PageBeginItem = Rs1.Fields("SASONBR").Value
                                End If

                            Else
                                MsgBox("沒有此系列的 [SASO編號] !!")
                                Rs1.MoveFirst()
                                PageBeginItem = Rs1.Fields("SASONBR").Value
                            End If
                        Else
                            ' Reached when no key sorts at or before the text. The list restarts
                            ' at the first record, as in the other restart paths.
                            MsgBox("沒有此系列的 [SASO編號] !!")
                            Rs1.MoveFirst()
                            PageBeginItem = Rs1.Fields("SASONBR").Value
                        End If
                    End If
                    ' Redraws after every non-empty SASO search.
                    SasoItemShow()
                End If
            End If
        End If
        ' NTUCSRMK repeats the CSLIST search on SNME, with the same numbered messages, and redraws
        ' with the same CsListItemShow routine.
        If Para = "NTUCSRMK" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Tried only when the before-or-equal seek reached EOF. The record
                            ' just before the after-or-equal match is used, and BOF gives message
                            ' [3].
                            Rs1.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekAfterEQ)
                            If Not Rs1.EOF Then
                                Rs1.MovePrevious()
                                If Not Rs1.BOF Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If

                    End If
                    ' Runs whether or not the search found a record. After message [1],
                    ' PageBeginItem still holds its earlier value.
                    CsListItemShow()
                End If
            End If
        End If

    End Sub
End Class
