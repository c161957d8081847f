' Handles Enter in TxtNbr1 by seeking an ADO recordset on the trimmed text, storing the chosen
' record's key in PageBeginItem, and then calling the open list's show routine, which draws the
' page from that key. The search uses Rs1, or RsAuto for the ALL list. The recordset, its current
' Index, PageBeginItem, IndexField, BigCHave and Para2 are state shared with those routines, so
' the recordset must already be open with a seekable index before Enter is pressed. Each branch
' tries an exact match first and then falls back to the record next to the nearest key. Some
' branches also require that fallback key to start with the typed text. When nothing fits, the
' branches differ: they keep the old PageBeginItem, reset it to the first record, or, for
' BIGCLASS, switch to adding a new entry.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pressing Enter in the search box jumps the open list to the record whose key matches or
    ''' follows the typed text. QuareTecMdl01.Para picks which list is open, and each value is
    ''' tested in its own block. A blank or all-space entry does nothing.
    ''' </summary>
    Private Sub TxtNbr1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr1.KeyDown
        ' BIGCLASS searches Rs1 on its current index and reads CODE; a fallback record counts only
        ' if its code starts with the typed text, and a failed search sets BigCHave to N so the
        ' end of this block opens add mode instead of redrawing the list.
        If QuareTecMdl01.Para = "BIGCLASS" Then
            If e.KeyCode = Keys.Enter Then
                ' The trimmed text is used both as the seek key and, through Len, as the number of
                ' leading characters compared in the prefix tests.
                If Trim(TxtNbr1.Text) <> "" Then
                    ' BigCHave is cleared on each search so an N left from an earlier miss cannot
                    ' carry into this one.
                    BigCHave = ""
                    ' adSeekFirstEQ leaves Rs1 at EOF when no key equals the text, which is what
                    ' the EOF test below relies on.
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                    Else
                        ' With no exact match, adSeekBeforeEQ lands on the last key sorting before
                        ' the text and MoveNext steps to the first key after it; with codes A10,
                        ' B20, B25, typing B2 lands on A10 and moves to B20.
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            ' AndAlso skips reading CODE when MoveNext reached EOF. Mid keeps only
                            ' codes that begin with the typed text: B20 passes for B2, while
                            ' typing C lands on B25, steps to EOF and falls to the message and add
                            ' mode.
                            If Not Rs1.EOF AndAlso Mid(Rs1.Fields("CODE").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1.Fields("CODE").Value
                            Else
                                BigCHave = "N"
                                MsgBox("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Reached when no code sorts before the text; adSeekAfterEQ then lands
                            ' on the first code at or after it, which must still start with the
                            ' typed text.
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Not Rs1.EOF AndAlso Mid(Rs1.Fields("CODE").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1.Fields("CODE").Value
                            Else
                                BigCHave = "N"
                                MsgBox("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ")
                            End If
                        End If
                    End If
                    ' An N here means no code fits, so Para2 is set to AD and BigClassAdAm is
                    ' called instead of BigClassItemShow.
                    If BigCHave <> "N" Then
                        Call BigClassItemShow()
                    Else
                        Para2 = "AD"
                        Call BigClassAdAm()
                    End If
                End If
            End If
        End If
        ' SETUNIT, CSLIST, FALIST and NTUCSRMK use the same three-step search but without the
        ' prefix test, so the fallback accepts whichever key sorts next even if it shares no
        ' characters with the text.
        If QuareTecMdl01.Para = "SETUNIT" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("UNIT").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        ' Text that falls between two keys, say M between K1 and P1, lands on K1
                        ' and moves to P1, which becomes the first row of the page.
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            ' EOF after MoveNext means the text sorts after every key, so message
                            ' [2] shows and PageBeginItem keeps its earlier value.
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("UNIT").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Runs only when no key sorts before the text: adSeekAfterEQ lands on
                            ' the first record, MovePrevious then reaches BOF, and message [3]
                            ' shows with PageBeginItem unchanged.
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Not Rs1.EOF Then
                                Rs1.MovePrevious()
                                If Not Rs1.BOF Then
                                    PageBeginItem = Rs1.Fields("UNIT").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Message [1] covers adSeekAfterEQ also finding nothing, as with
                                ' an empty recordset.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    ' UnitShow runs even after a failed search, so the page is redrawn from
                    ' whatever PageBeginItem holds, either the new key or the previous one.
                    Call UnitShow()
                End If
            End If
        End If
        ' Same search as SETUNIT, but it reads the SNME field and ends in CsListItemShow.
        If QuareTecMdl01.Para = "CSLIST" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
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
                    Call CsListItemShow()
                End If
            End If
        End If
        ' FALIST keeps whichever index Rs1 already has and reads the field of that name; unlike
        ' the FCTY and ALL branches it runs no Requery first.
        If QuareTecMdl01.Para = "FALIST" Then
            If e.KeyCode = Keys.Enter Then
                ' FctyListItemShow is called only inside the CODE and SNME tests, so with any
                ' other index, Enter does nothing for this list.
                If Rs1.Index = "CODE" Then
                    If Trim(TxtNbr1.Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("CODE").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("CODE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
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
                        Call FctyListItemShow()
                    End If
                End If
                ' This is a separate test run after the CODE block, so it sees Rs1.Index as
                ' FctyListItemShow leaves it.
                If Rs1.Index = "SNME" Then
                    If Trim(TxtNbr1.Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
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
                        Call FctyListItemShow()
                    End If
                End If
            End If
        End If
        ' ALL searches RsAuto on its NBR or OURNBR index. A hit stores the column named by
        ' IndexField rather than the searched key, a fallback must start with the typed text, and
        ' a miss returns to the first record.
        If QuareTecMdl01.Para = "ALL" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    If RsAuto.Index = "NBR" Then
                        ' Requery refreshes RsAuto before the seek, and the index is set again
                        ' right after so Seek runs on the same key the test above checked.
                        RsAuto.Requery()
                        RsAuto.Index = "NBR"
                        RsAuto.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not RsAuto.EOF Then
                            ' IndexField names the column stored in PageBeginItem, which need not
                            ' be the NBR column that was searched.
                            PageBeginItem = RsAuto.Fields(IndexField).Value
                        Else
                            RsAuto.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not RsAuto.EOF Then
                                RsAuto.MoveNext()
                                If Not RsAuto.EOF Then
                                    ' Same prefix rule as BIGCLASS: with keys 1000 and 2000,
                                    ' typing 15 lands on 1000, steps to 2000, fails because the
                                    ' first two characters are 20, and falls back to the first
                                    ' record.
                                    If Mid(RsAuto.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                        PageBeginItem = RsAuto.Fields(IndexField).Value
                                    Else
                                        MsgBox("沒有此系列的 [原廠編號] !!")
                                        ' On a miss the message shows and the cursor returns to
                                        ' the first record; PageBeginItem then takes NBR itself,
                                        ' not the IndexField column used on a hit.
                                        RsAuto.MoveFirst()
                                        PageBeginItem = RsAuto.Fields("NBR").Value
                                    End If
                                Else
                                    MsgBox("沒有此系列的 [原廠編號] !!")
                                    RsAuto.MoveFirst()
                                    PageBeginItem = RsAuto.Fields("NBR").Value
                                End If
                            Else
                                ' Reached when the text sorts before every NBR key; this branch
                                ' has no adSeekAfterEQ step, so the list restarts at the first
                                ' record.
                                MsgBox("沒有此系列的 [原廠編號] !!")
                                RsAuto.MoveFirst()
                                PageBeginItem = RsAuto.Fields("NBR").Value
                            End If
                        End If
                        Call AllDataItemShow()
                    End If
                    ' The block above leaves RsAuto.Index at NBR, so this test is false right
                    ' after it unless AllDataItemShow changes the index.
                    If RsAuto.Index = "OURNBR" Then
                        RsAuto.Requery()
                        RsAuto.Index = "OURNBR"
                        RsAuto.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not RsAuto.EOF Then
                            PageBeginItem = RsAuto.Fields(IndexField).Value
                        Else
                            RsAuto.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not RsAuto.EOF Then
                                RsAuto.MoveNext()
                                If Not RsAuto.EOF Then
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
                        Call AllDataItemShow()
                    End If
                End If
            End If
        End If
        ' FCTY repeats the ALL logic on Rs1 over three possible indexes, NBR, OURNBR and FCTYNBR,
        ' each block requerying, re-setting its index and ending in FctyItemShow.
        If QuareTecMdl01.Para = "FCTY" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    If Rs1.Index = "NBR" Then
                        Rs1.Requery()
                        Rs1.Index = "NBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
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
                        ' FctyItemShow runs inside each index block, so the index tests that
                        ' follow see Rs1 as that routine leaves it.
                        Call FctyItemShow()
                    End If
                    If Rs1.Index = "OURNBR" Then
                        Rs1.Requery()
                        Rs1.Index = "OURNBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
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
                        Call FctyItemShow()
                    End If
                    ' Third index, handled with the same steps as NBR and OURNBR; a miss restarts
                    ' the list at the first FCTYNBR.
                    If Rs1.Index = "FCTYNBR" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTYNBR"
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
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
                        Call FctyItemShow()
                    End If
                End If
            End If
        End If
        ' SASO always forces the SASONBR index after Requery instead of testing the current one,
        ' so every Enter searches by SASONBR whatever index was set before.
        If QuareTecMdl01.Para = "SASO" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "SASONBR"
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                    Else
                        ' Only the adSeekBeforeEQ fallback is tried here; text that sorts before
                        ' every SASONBR key goes straight to the message and the first record.
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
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
                            MsgBox("沒有此系列的 [SASO編號] !!")
                            Rs1.MoveFirst()
                            PageBeginItem = Rs1.Fields("SASONBR").Value
                        End If
                    End If
                    ' SasoItemShow runs on every non-blank Enter, whether the list restarts at a
                    ' match or at the first record.
                    Call SasoItemShow()
                End If
            End If
        End If
        ' NTUCSRMK copies the CSLIST search on SNME, including messages [1] to [3], and redraws
        ' with CsListItemShow.
        If QuareTecMdl01.Para = "NTUCSRMK" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("SNME").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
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
                    Call CsListItemShow()
                End If
            End If
        End If
    End Sub


End Class
