' Handles key presses in the TxtNbr text-box array of FrmA000Stm. It branches first on the form
' mode in Para (A000, A000OLD or CSDATA), then on Para2, then on which box raised the event, found
' from its TabIndex. Arrow, Enter and PageDown keys either move focus between boxes or trigger an
' action: leaving or renewing the form, adding or copying a record, or looking up a code. Lookups
' run ADODB Seek calls on the shared recordset Rs1 (Rs10 for box 7), leave the chosen key in the
' shared PageBeginItem or PageBeginItem2, and then call a show routine. Rs1's current Index
' decides which column a lookup searches, so the order of Requery, Index assignment and Seek
' matters throughout.
Imports ADODB

Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on Para, then Para2, then the sender's TabIndex. The branches use separate If
    ''' blocks rather than ElseIf, so one key press can run more than one block when conditions
    ''' overlap. For example, box 7 in A000 mode is handled whatever Para2 holds, even when the AD
    ''' block has already run.
    ''' </summary>
    Private Sub TxtNbr_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' TabIndex is reset to each box's array position on every key press, because the handler
        ' uses the sender's TabIndex as its index into TxtNbr. Only boxes 0 to 5 are set here, so
        ' box 7 is recognised only by whatever TabIndex it already carries.
        TxtNbr(0).TabIndex = 0
        TxtNbr(1).TabIndex = 1
        TxtNbr(2).TabIndex = 2
        TxtNbr(3).TabIndex = 3
        TxtNbr(4).TabIndex = 4
        TxtNbr(5).TabIndex = 5

        ' sender is held as Object, so Tabindex below is resolved late-bound at run time, and the
        ' letter case used for the property name does not matter to that lookup.
        Dim Dummy = sender
        If Para = "A000" Then
            ' AD mode treats boxes 0 to 4 as a data-entry column. Up, Down and Enter move focus,
            ' and PageDown either leaves the form or passes the entry on.
            If Para2 = "AD" Then
                If e.KeyCode = Keys.Up Then
                    ' Up moves to the previous box and stays on box 0 at the top. For example,
                    ' from box 3 focus goes to box 2.
                    If Dummy.Tabindex > 0 Then TxtNbr(Dummy.Tabindex - 1).Focus() Else TxtNbr(0).Focus()
                End If
                If e.KeyCode = Keys.Down Then
                    ' Down stops at box 4 rather than wrapping; from box 4, and also from box 5,
                    ' focus lands on box 4.
                    If Dummy.Tabindex < 4 Then TxtNbr(Dummy.Tabindex + 1).Focus() Else TxtNbr(4).Focus()
                End If

                If e.KeyCode = Keys.Enter Then
                    ' Enter advances like Down but wraps from box 4 back to box 0. The trailing If
                    ' belongs to the Else clause, so Enter in box 5 moves focus nowhere.
                    If Dummy.Tabindex < 4 Then TxtNbr(Dummy.Tabindex + 1).Focus() Else If Dummy.Tabindex = 4 Then TxtNbr(0).Focus()
                End If
                If e.KeyCode = Keys.PageDown Then
                    ' PageDown with all five entry boxes blank after trimming leaves the form. Any
                    ' non-blank box sends the entry to MEGAChkA000HaveOrNo instead. Box 5 is not
                    ' part of this test.
                    If Trim(TxtNbr(0).Text) = "" And Trim(TxtNbr(1).Text) = "" And Trim(TxtNbr(2).Text) = "" And Trim(TxtNbr(3).Text) = "" And Trim(TxtNbr(4).Text) = "" Then
                        ' The recordset is closed before its connection, and both references are
                        ' cleared before the form closes and CMBALL is shown.
                        Rs1.close()
                        Conn1.close()
                        Rs1 = Nothing
                        Conn1 = Nothing
                        Me.Close()
                        CMBALL.Show()
                    Else

                        MEGAChkA000HaveOrNo()

                    End If
                End If

            End If
            ' In these modes box 1 is a jump-to-code search, and Rs1's current Index picks which
            ' of five key columns is searched. Each block sets the same index name again after
            ' Requery, so at most one of the five blocks runs per key press.
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "TOEXCEL" Then
                If Dummy.tabindex = 1 Then
                    If e.KeyCode = Keys.Enter Then
                        If Trim(TxtNbr(1).Text) <> "" Then
                            ' Lookup on the NBR index: an exact match wins; otherwise the first
                            ' key that sorts after the input is accepted only if it begins with
                            ' the input. Example with keys AA99, AB10 and AB20: input AB1 has no
                            ' exact match, BeforeEQ lands on AA99, MoveNext reaches AB10, and
                            ' Mid(AB10,1,3) = AB1. That row's IndexField value then becomes
                            ' PageBeginItem and HaveFind is set to Y.
                            If Rs1.Index = "NBR" Then
                                ' Requery refreshes Rs1 before the Seek. The Index is assigned
                                ' again before seeking so the lookup runs on NBR.
                                Rs1.Requery()
                                Rs1.Index = "NBR"
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    ' The exact-match branch takes the IndexField column of the
                                    ' found row, which need not be the column that was searched.
                                    ' HaveFind is not touched in this branch.
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                    ' With no exact match, BeforeEQ leaves the cursor on the
                                    ' largest key below the input, so one MoveNext reaches the
                                    ' smallest key above it. If that step hits EOF, the input
                                    ' sorts after every key.
                                    If Rs1.EOF = False Then

                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            ' Prefix test: only the first Len(trimmed input)
                                            ' characters of the key are compared. So input AB
                                            ' matches AB10, but input AB3 does not match a
                                            ' following key AC05.
                                            If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value

                                                HaveFind = "Y"
                                            Else
                                                ' When the prefix test fails, the cursor goes back
                                                ' to the first record and PageBeginItem takes that
                                                ' record's NBR value, not its IndexField value.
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
                                        ' Reached when no key sorts at or below the input. The
                                        ' first record is then the smallest key above it and the
                                        ' only candidate for the prefix test.
                                        Rs1.MoveFirst()
                                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        Else
                                            MsgBox("沒有此系列的 [原廠編號] !!")
                                            ' The cursor is already on the first record here, so
                                            ' its NBR value is read without another MoveFirst.
                                            PageBeginItem = Rs1.Fields("NBR").Value
                                        End If
                                    End If
                                End If
                                ' A000ItemShow is called whichever branch set PageBeginItem,
                                ' including after a message box.
                                A000ItemShow()
                            End If

                            ' Same search as the NBR block, applied to the OURNBR index and
                            ' column.
                            If Rs1.Index = "OURNBR" Then
                                Rs1.Requery()
                                Rs1.Index = "OURNBR"
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value

                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                    If Rs1.EOF = False Then
                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then

                                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value

                                                HaveFind = "Y"
                                            Else
                                                MsgBox("沒有此系列的 [本廠編號] !!")
                                                Rs1.MoveFirst()
                                                PageBeginItem = Rs1.Fields("OURNBR").Value

                                            End If
                                        Else
                                            MsgBox("沒有此系列的 [本廠編號] !!")
                                            Rs1.MoveFirst()
                                            PageBeginItem = Rs1.Fields("OURNBR").Value

                                        End If
                                    Else
                                        Rs1.MoveFirst()
                                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        Else
                                            MsgBox("沒有此系列的 [本廠編號] !!")
                                            PageBeginItem = Rs1.Fields("OURNBR").Value
                                        End If

                                    End If

                                End If
                                A000ItemShow()
                            End If


                            ' Same search as the NBR block, applied to the PRONBR index and
                            ' column.
                            If Rs1.Index = "PRONBR" Then
                                Rs1.Requery()
                                Rs1.Index = "PRONBR"
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value

                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                    If Rs1.EOF = False Then

                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            If Mid(Rs1.Fields("PRONBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"
                                            Else
                                                MsgBox("沒有此系列的 [生產編號] !!")
                                                Rs1.MoveFirst()
                                                PageBeginItem = Rs1.Fields("PRONBR").Value

                                            End If
                                        Else
                                            MsgBox("沒有此系列的 [生產編號] !!")
                                            Rs1.MoveFirst()
                                            PageBeginItem = Rs1.Fields("PRONBR").Value

                                        End If
                                    Else
                                        Rs1.MoveFirst()
                                        If Mid(Rs1.Fields("PRONBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        Else
                                            MsgBox("沒有此系列的 [生產編號] !!")
                                            PageBeginItem = Rs1.Fields("PRONBR").Value
                                        End If
                                    End If
                                End If
                                A000ItemShow()
                            End If

                            ' Same search on OURNB2. The only difference is that CaseType chooses
                            ' between two message texts when nothing matches.
                            If Rs1.Index = "OURNB2" Then
                                Rs1.Requery()
                                Rs1.Index = "OURNB2"
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value

                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                    If Rs1.EOF = False Then

                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            If Mid(Rs1.Fields("OURNB2").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"
                                            Else
                                                ' CaseType equal to MEGA selects the first message
                                                ' text; any other value selects the second.
                                                If CaseType = "MEGA" Then
                                                    MsgBox("沒有此系列的 [美佳編號] !!")
                                                Else
                                                    MsgBox("沒有此系列的 [它廠編號] !!")
                                                End If
                                                Rs1.MoveFirst()
                                                PageBeginItem = Rs1.Fields("OURNB2").Value

                                            End If
                                        Else
                                            If CaseType = "MEGA" Then
                                                MsgBox("沒有此系列的 [美佳編號] !!")
                                            Else
                                                MsgBox("沒有此系列的 [它廠編號] !!")
                                            End If
                                            Rs1.MoveFirst()
                                            PageBeginItem = Rs1.Fields("OURNB2").Value

                                        End If
                                    Else
                                        Rs1.MoveFirst()
                                        If Mid(Rs1.Fields("OURNB2").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        Else
                                            If CaseType = "MEGA" Then
                                                MsgBox("沒有此系列的 [美佳編號] !!")
                                            Else
                                                MsgBox("沒有此系列的 [它廠編號] !!")
                                            End If
                                            PageBeginItem = Rs1.Fields("OURNB2").Value
                                        End If
                                    End If
                                End If
                                A000ItemShow()
                            End If

                            ' Same search as the NBR block, applied to the FCTYNBR index and
                            ' column.
                            If Rs1.Index = "FCTYNBR" Then
                                Rs1.Requery()
                                Rs1.Index = "FCTYNBR"
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value

                                Else

                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                    If Rs1.EOF = False Then
                                        Rs1.MoveNext()

                                        If Rs1.EOF = False Then
                                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"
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
                                        Rs1.MoveFirst()
                                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = Trim(TxtNbr(1).Text) Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        Else
                                            MsgBox("沒有此系列的 [工廠編號] !!")
                                            PageBeginItem = Rs1.Fields("FCTYNBR").Value
                                        End If
                                    End If
                                End If
                                A000ItemShow()
                            End If


                        End If
                    End If
                End If
            End If
            ' Box 7 is handled in A000 mode whatever Para2 holds, and it searches Rs10 rather than
            ' Rs1. Enter and PageDown behave the same here.
            If Dummy.tabindex = 7 Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                    Rs10.Requery()
                    Rs10.Index = "ITMREC"
                    ' The seek uses the box text untrimmed and exact-match only, so a partial
                    ' value or stray space does not match. On failure PageBeginItem2 keeps its
                    ' previous value.
                    Rs10.Seek(TxtNbr(7).Text, SeekEnum.adSeekFirstEQ)
                    If Rs10.EOF = False Then
                        PageBeginItem2 = Rs10.Fields("ITMREC").Value

                    Else
                        MsgBox("沒有此序號 !!  ")
                        PageBeginItem2 = PageBeginItem2
                    End If
                    ' PartNameItemShow is called on both success and failure.
                    PartNameItemShow()
                End If
            End If
        End If
        ' A000OLD mode: box 0 adds or renews, box 1 searches across several key columns, and box 2
        ' copies the current values under a new code.
        If Para = "A000OLD" Then
            ' Enter and PageDown are handled the same way: a blank box 0 calls FormRenew, and any
            ' other text calls A000ItemAdd.
            If Dummy.tabindex = 0 Then
                If e.KeyCode = Keys.PageDown Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        FormRenew()
                    Else


                        A000ItemAdd()

                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        FormRenew()
                    Else


                        A000ItemAdd()
                    End If
                End If
            End If

            ' Box 1 searches five indexes in turn (NBR, OURNBR, FCTYNBR, OURNB2, PRONBR) and stops
            ' at the first that yields a match. HaveFind is reset to N first, so each later pass
            ' runs only while nothing has been found. Unlike the list-mode search, a failed index
            ' is skipped silently, and one message is shown only if all five fail.
            If Dummy.tabindex = 1 Then

                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        HaveFind = "N"
                        Rs1.Requery()
                        Rs1.Index = "NBR"
                        ' An exact match on the trimmed input sets HaveFind directly. Otherwise
                        ' the next key above the input must start with the box text.
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                            If Rs1.EOF = False Then
                                ' MoveNext steps from the largest key below the input to the
                                ' smallest key above it.
                                Rs1.MoveNext()

                                If Rs1.EOF = False Then '滿足後一項資料
                                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                        PageBeginItem = Rs1.Fields(IndexField).Value
                                        HaveFind = "Y"
                                    End If
                                End If
                            Else
                                ' This branch is reached only when no key sorts at or before the
                                ' input. AfterEQ lands on the first key at or after it, and
                                ' the prefix test is made on that first key.
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)

                                If Rs1.EOF = False Then '大一筆找到
                                    Rs1.MoveFirst()
                                    If Rs1.BOF = False Then
                                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"

                                        End If
                                    End If

                                End If
                            End If
                        End If



                        ' Second pass, on OURNBR, run only if NBR found nothing. Requery and the
                        ' Index change put Rs1 on the new key order before the Seek.
                        If HaveFind = "N" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNBR"
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then '滿足後一項資料
                                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"

                                        End If
                                    End If
                                Else
                                    ' Reached when no OURNBR key sorts at or below the input.
                                    ' AfterEQ looks for the first key at or above it, and the
                                    ' record before that one is tested only if MovePrevious does
                                    ' not reach BOF.
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)

                                    If Rs1.EOF = False Then
                                        Rs1.MovePrevious() '換回比原來小一筆滿足條件的值才看是否一樣
                                        If Rs1.BOF = False Then
                                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"

                                            End If
                                        End If

                                    End If
                                End If

                            End If
                        End If



                        ' Third pass, on FCTYNBR, using the same exact, next-key and AfterEQ steps
                        ' as the OURNBR pass.
                        If HaveFind = "N" Then
                            Rs1.Requery()

                            Rs1.Index = "FCTYNBR"

                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            Else

                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then '滿足後一項資料
                                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        End If
                                    End If

                                Else


                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then '大一筆找到
                                        Rs1.MovePrevious() '換回比原來小一筆滿足條件的值才看是否一樣
                                        If Rs1.BOF = False Then
                                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Fourth pass, on OURNB2, run only if the three earlier indexes found
                        ' nothing.
                        If HaveFind = "N" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNB2"

                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)

                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            Else

                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                If Rs1.EOF = False Then

                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then '滿足後一項資料
                                        If Mid(Rs1.Fields("OURNB2").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        End If
                                    End If
                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then '大一筆找到
                                        Rs1.MovePrevious() '換回比原來小一筆滿足條件的值才看是否一樣
                                        If Rs1.BOF = False Then
                                            If Mid(Rs1.Fields("OURNB2").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"
                                            End If
                                        End If
                                    Else

                                    End If
                                End If
                            End If
                        End If


                        ' Fifth and last pass, on PRONBR.
                        If HaveFind = "N" Then
                            Rs1.Requery()
                            Rs1.Index = "PRONBR"
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            Else

                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找最大的一筆
                                If Rs1.EOF = False Then

                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then '滿足後一項資料
                                        If Mid(Rs1.Fields("PRONBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            HaveFind = "Y"
                                        End If
                                    End If
                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then '大一筆找到
                                        Rs1.MovePrevious() '換回比原來小一筆滿足條件的值才看是否一樣
                                        If Rs1.BOF = False Then
                                            If Mid(Rs1.Fields("PRONBR").Value, 1, Len(Trim(TxtNbr(1).Text))) = TxtNbr(1).Text Then
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                HaveFind = "Y"
                                            End If
                                        End If
                                    Else

                                    End If
                                End If
                            End If
                        End If

                        ' All five passes failed: PageBeginItem keeps its previous value, and one
                        ' message covers every key column.
                        If HaveFind = "N" Then
                            PageBeginItem = PageBeginItem

                            MsgBox("所有 [原廠] [本廠] [本廠 2] [其它] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
                        Else
                            ' After a hit, Rs1 is still on whichever index matched. It is
                            ' requeried and switched to IndexField, a name used here both as index
                            ' and as column. The found key is then sought again so the cursor sits
                            ' on that row under the IndexField order. If this re-seek fails,
                            ' PageBeginItem keeps the value already found.
                            Rs1.Requery()
                            Rs1.Index = IndexField
                            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                            End If
                        End If
                        ' A000ItemShow is called whether or not any pass found a match.
                        A000ItemShow()
                    End If
                End If
            End If

            ' Box 2 copies the values in Text1 into a new record keyed by the box text, and
            ' refuses if that key is already found.
            If Dummy.tabindex = 2 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(2).Text) <> "" Then

                        ' The existence check seeks on whatever index Rs1 currently holds and uses
                        ' the trimmed text, while the new CODE value is the untrimmed text.
                        Rs1.Seek(Trim(TxtNbr(2).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            MsgBox("此代碼已經有了 !!  不能複製到此代碼 !!")
                            PageBeginItem = PageBeginItem
                        Else
                            ' AddNew sets CODE from the box, then the loop walks fields from
                            ' ordinal 1 to the last. Ordinals 1 to 22 take Text1(0) to Text1(21),
                            ' so field 5 gets Text1(4), and every later field gets an empty
                            ' string. Field 0 is not written by the loop.
                            Rs1.AddNew()
                            Rs1.Fields("CODE").Value = TxtNbr(2).Text
                            For Nbr As Integer = 1 To Rs1.Fields.Count - 1
                                If Nbr <= 22 Then
                                    If Nbr <= 9 Then DD = "0" & Str(Nbr) Else DD = Str(Nbr)
                                    Rs1.Fields(Nbr).Value = Text1(Nbr - 1).Text
                                Else
                                    Rs1.Fields(Nbr).Value = ""
                                End If
                            Next
                            ' Update commits the new row, and PageBeginItem is read back from its
                            ' CODE before A000ItemShow is called.
                            Rs1.Update()
                            PageBeginItem = Rs1.Fields("CODE").Value
                            MsgBox("此筆資料已經複製好了 !!")

                        End If
                        A000ItemShow()
                    End If
                End If
            End If
        End If

        ' CSDATA mode works on two boxes only, 0 and 1.
        If Para = "CSDATA" Then
            If Para2 = "AD" Then
                ' Up goes from box 1 to box 0 and stays on box 0.
                If e.KeyCode = Keys.Up Then
                    If Dummy.Tabindex > 0 Then TxtNbr(Dummy.Tabindex - 1).Focus() Else TxtNbr(0).Focus()
                End If
                If e.KeyCode = Keys.Down Then
                    ' Down and Enter toggle between the two boxes: box 0 goes to box 1, and box 1
                    ' wraps to box 0.
                    If Dummy.Tabindex < 1 Then TxtNbr(Dummy.Tabindex + 1).Focus() Else TxtNbr(0).Focus()
                End If

                If e.KeyCode = Keys.Enter Then
                    If Dummy.Tabindex < 1 Then TxtNbr(Dummy.Tabindex + 1).Focus() Else If Dummy.tabindex = 1 Then TxtNbr(0).Focus()
                End If
                If e.KeyCode = Keys.PageDown Then
                    ' Only a blank box 0 acts on PageDown, by calling FormRenew; non-blank text
                    ' does nothing here.
                    If Trim(TxtNbr(0).Text) = "" Then
                        FormRenew()
                    Else
                    End If
                End If


            Else

                ' Outside AD, box 0 calls FormRenew on Enter or PageDown when it is blank, and
                ' otherwise does nothing.
                If Dummy.tabindex = 0 Then
                    If e.KeyCode = Keys.PageDown Then
                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else

                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else

                        End If
                    End If
                End If

                If Dummy.tabindex = 1 Then

                    ' Box 1 jumps to the MATNBR of the nearest record at or after the input on
                    ' Rs1's current index, with no Requery and no prefix test. Example with keys
                    ' M100 and M200: input M150 has no exact match, BeforeEQ lands on M100,
                    ' MoveNext reaches M200, and PageBeginItem becomes that row's MATNBR.
                    If e.KeyCode = Keys.Enter Then
                        If Trim(TxtNbr(1).Text) <> "" Then
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("MATNBR").Value

                            Else 'FIND THE NEXT LESS  ONE 
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ) '找大一點的一筆
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then
                                        PageBeginItem = Rs1.Fields("MATNBR").Value

                                    Else
                                        ' The input sorts after every key, so no record is chosen
                                        ' and PageBeginItem keeps its value.
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem

                                    End If
                                Else

                                    ' This branch is reached only when no key sorts at or before
                                    ' the input. The first key after it is taken, and a BOF
                                    ' result counts as not found.
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)

                                    If Rs1.EOF = False Then '大一筆找到
                                        Rs1.MoveFirst()
                                        If Rs1.BOF = False Then
                                            PageBeginItem = Rs1.Fields("MATNBR").Value

                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem

                                        End If

                                    Else
                                        ' Neither BeforeEQ nor AfterEQ found a key, so
                                        ' PageBeginItem is left as it was.
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If

                                End If
                            End If

                            ' MatListItemShow is called after every outcome once box 1 holds text.
                            MatListItemShow()
                        End If


                    End If
                End If
            End If

        End If

    End Sub
End Class
