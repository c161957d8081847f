' Handles the arrow, Enter, PageDown, Delete, F1 and F4 keys for a data-entry form whose text
' boxes are numbered Text10 to Text189. The form-level mode strings Para and Para2 decide which
' rules apply, and the ScreenTurns string splits some modes into two screens. The shared index T1
' records which box is current, and each box is found by building its name from T1. In the edit
' modes, the handler enforces a length limit on the current box, moves focus up, down or with
' wrap-around while updating T1, and on PageDown calls a save, show or delete routine. The record
' set Rs1 is used for deletions, and when it becomes empty the form closes and EXPALL is shown.
Imports ADODB
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports System.Drawing.Color
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every TextN box. It ignores sender and works on the box whose number is
    ''' in T1, so T1 must be kept equal to the focused box's suffix. The box name is "Text1"
    ''' followed by T1, so T1 = 5 means Text15 and T1 = 40 means Text140. Each Para block below is a
    ''' separate If and is checked in order within one key press.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text118.KeyDown, Text119.KeyDown, Text120.KeyDown, Text121.KeyDown, Text122.KeyDown, Text123.KeyDown, Text124.KeyDown, Text125.KeyDown, Text126.KeyDown, Text127.KeyDown, Text128.KeyDown, Text129.KeyDown, Text130.KeyDown, Text131.KeyDown, Text132.KeyDown, Text133.KeyDown, Text134.KeyDown, Text135.KeyDown, Text136.KeyDown, Text137.KeyDown, Text138.KeyDown, Text139.KeyDown, Text140.KeyDown, Text141.KeyDown, Text142.KeyDown, Text143.KeyDown, Text144.KeyDown, Text145.KeyDown, Text146.KeyDown, Text147.KeyDown, Text148.KeyDown, Text149.KeyDown, Text150.KeyDown, Text151.KeyDown, Text152.KeyDown, Text153.KeyDown, Text154.KeyDown, Text155.KeyDown, Text156.KeyDown, Text157.KeyDown, Text158.KeyDown, Text159.KeyDown, Text160.KeyDown, Text161.KeyDown, Text162.KeyDown, Text163.KeyDown, Text164.KeyDown, Text165.KeyDown, Text166.KeyDown, Text167.KeyDown, Text168.KeyDown, Text169.KeyDown, Text170.KeyDown, Text171.KeyDown, Text172.KeyDown, Text173.KeyDown, Text174.KeyDown, Text175.KeyDown, Text176.KeyDown, Text177.KeyDown, Text178.KeyDown, Text179.KeyDown, Text180.KeyDown, Text181.KeyDown, Text182.KeyDown, Text183.KeyDown, Text184.KeyDown, Text185.KeyDown, Text186.KeyDown, Text187.KeyDown, Text188.KeyDown, Text189.KeyDown
        ' Loop index used when the first-screen boxes are copied into the matching Text4 boxes
        ' before a save.
        Dim f As Integer

        T1 = T1

        '自己的 CODE -- FOR 各種 ITEM  
        '自己的 CODE -- FOR 大類 ITEM  
        If Para = "BIGCLASS" Then
            ' In BIGCLASS mode only boxes 40 and above have a length limit. Lower boxes are
            ' navigated but never measured.
            If T1 > 40 Then
                ' Backspace and Delete skip the check so the user can shorten an over-long line.
                ' KeyDown fires before the key's character reaches the box, so the measured text
                ' is what was typed up to the previous key.
                If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                    CHRTYPE = Trim(Controls("Text1" & T1).Text)
                    ' ChrChk reads CHRTYPE and leaves the counts in CCHI and CENG. The limit is
                    ' then compared against their sum.
                    Call ChrChk()

                    If (CCHI + CENG) > 80 Then
                        MsgBox("你的附註條件行有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                        ' Keeps CCHI / 2 + CENG - 1 characters of the trimmed text. For example,
                        ' CCHI = 40 and CENG = 45 gives a sum of 85, which is over 80, so Left
                        ' keeps 20 + 45 - 1 = 64 characters. Focus is put back so the user stays
                        ' on the shortened line.
                        Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                        Controls("Text1" & T1).Refresh()
                        Controls("Text1" & T1).Focus()
                    End If
                End If
            End If

            ' The length check above runs before navigation, so it always measures the box being
            ' left. T1 is moved only after focus changes. Up stops at box 40 and re-selects
            ' Text140 rather than going lower.
            If e.KeyCode = Keys.Up Then
                If T1 > 40 Then
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text140.Focus()
                    T1 = 40
                End If
            End If
            ' Down stops at box 50, so BIGCLASS navigation covers Text140 to Text150.
            If e.KeyCode = Keys.Down Then
                If T1 < 50 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text150.Focus()
                    T1 = 50
                End If
            End If

            ' Enter moves forward like Down, but on the last box (50) it wraps back to Text140
            ' instead of staying put.
            If e.KeyCode = Keys.Enter Then
                If T1 < 50 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 50 Then
                        Text140.Focus()
                        T1 = 40
                    End If
                End If
            End If

            ' PageDown is the save key in this mode. No text is copied to the Text4 boxes before
            ' saving here.
            If e.KeyCode = Keys.PageDown Then
                Call BigClassItemSave()
            End If
        End If

        '自己的 CODE -- FOR 單位 ITEM  
        If Para = "SETUNIT" Then
            ' In SETUNIT both branches do the same thing: Enter always returns focus to Text11 and
            ' sets T1 to 1.
            If e.KeyCode = Keys.Enter Then
                If T1 = 0 Then
                    Text11.Focus()
                    T1 = 1
                Else
                    Text11.Focus()
                    T1 = 1
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                Call UnitSave()
            End If
        End If

        '自己的 CODE -- FOR 條件附註
        If Para = "CHRMK" Or Para = "ENRMK" Then
            ' Remark modes CHRMK and ENRMK share one block. Boxes 30 and above are limited to 75
            ' with the same truncation rule as above. For example, CCHI = 30 and CENG = 62 gives
            ' 92, so 15 + 62 - 1 = 76 characters are kept.
            If T1 >= 30 Then
                If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                    CHRTYPE = Trim(Controls("Text1" & T1).Text)
                    Call ChrChk()

                    If (CCHI + CENG) > 75 Then
                        MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                        Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                        Controls("Text1" & T1).Refresh()
                        Controls("Text1" & T1).Focus()
                    End If
                End If
            End If

            ' Remark navigation runs from Text130 to Text159. Up clamps at 30, Down clamps at 59,
            ' and Enter on 59 wraps to 30.
            If e.KeyCode = Keys.Up Then
                If T1 > 30 Then
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text130.Focus()
                    T1 = 30
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 59 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text159.Focus()
                    T1 = 59
                End If
            End If

            If e.KeyCode = Keys.Enter Then
                If T1 < 59 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 59 Then
                        Text130.Focus()
                        T1 = 30
                    End If
                End If
            End If

            ' ChEnRmkSave is the single save path for both remark modes.
            If e.KeyCode = Keys.PageDown Then
                Call ChEnRmkSave()
            End If
        End If

        '自己的 CODE -- FOR CASE or MED
        If Para = "CSLIST" Or Para = "CSA000ADD" Then
            ' CSLIST and CSA000ADD share this block. Editing, navigation and saving happen only
            ' for Para2 "AM" or "AD". "CK" and "DL" are handled further down.
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Only boxes 40 and above are measured, against a 75 limit. On screen 1, boxes 40
                ' and up are not reachable by the navigation below, so in practice this applies on
                ' screen 2.
                If T1 >= 40 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Controls("Text1" & T1).Text)
                        Call ChrChk()

                        If (CCHI + CENG) > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                            Controls("Text1" & T1).Refresh()
                            Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    ' Screen "1" covers boxes 0 to 39 and screen "2" covers boxes 40 to 69. Each
                    ' screen clamps Up and Down at its own ends.
                    If ScreenTurns = "1" Then
                        If T1 > 0 Then
                            Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If

                    ' A ScreenTurns value other than "1" or "2" leaves focus and T1 unchanged.
                    If ScreenTurns = "2" Then
                        If T1 > 40 Then
                            Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text140.Focus()
                            T1 = 40
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If ScreenTurns = "1" Then
                        If T1 < 39 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text139.Focus()
                            T1 = 39
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 69 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text169.Focus()
                            T1 = 69
                        End If
                    End If
                End If

                ' Enter wraps to the first box of the current screen: 39 goes to Text10 with T1 =
                ' 0, and 69 goes to Text140 with T1 = 40.
                If e.KeyCode = Keys.Enter Then
                    If ScreenTurns = "1" Then
                        If T1 < 39 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 39 Then
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 69 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 69 Then
                                Text140.Focus()
                                T1 = 40
                            End If
                        End If
                    End If
                End If

                'CASE
                If e.KeyCode = Keys.PageDown Then
                    ' On screen 1, PageDown first copies boxes 0 to 39 into the Text4 boxes of the
                    ' same number. For example, Text15 is copied into Text45. The copy happens
                    ' before any save or screen change.
                    If ScreenTurns = "1" Then
                        For f = 0 To 39
                            Controls("Text4" & f).Text = Controls("Text1" & f).Text
                        Next
                        ' For case type "RT", PageDown on screen 1 does not save. It switches
                        ' ScreenTurns to "2" before calling the remark routine, so the next
                        ' PageDown takes the Else path below and saves. Other case types save at
                        ' once.
                        If Para2 = "AD" Then
                            If CaseType = "RT" Then
                                ScreenTurns = "2"
                                Call OdrRmkAdd()
                            Else
                                Call CsListSaveItem()
                            End If
                        End If
                        If Para2 = "AM" Then
                            If CaseType = "RT" Then
                                ScreenTurns = "2"
                                Call OdrRmkItemAmd()
                            Else
                                Call CsListSaveItem()
                            End If
                        End If
                    Else
                        Call CsListSaveItem()
                    End If
                    ' CsA000 is cleared after every PageDown in AM/AD mode, whichever path ran.
                    CsA000 = ""
                End If
            End If

            ' In CK mode PageDown only redisplays the item. Nothing is written.
            If Para2 = "CK" Then
                If e.KeyCode = Keys.PageDown Then
                    Call CsListItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    ' The code "A000" is refused here and the current item is redisplayed. Only
                    ' this one code is protected in the case list.
                    If Trim(TxtNbr0.Text) = "A000" Then
                        MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                        Call CsListItemShow()
                    Else
                        ' Seek finds the first row whose index key equals the code in TxtNbr0. If
                        ' nothing matches, EOF is set and no row is deleted, but the record set is
                        ' still requeried.
                        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                            Rs1.Update()
                        End If
                        ' Requery refreshes Rs1 after the delete, so the EOF/BOF test reflects the
                        ' rows that remain.
                        Rs1.Requery()
                        ' An empty record set ends this screen. The connection is closed before
                        ' the form closes, and then the EXPALL form is shown. Otherwise the next
                        ' item is shown.
                        If Rs1.EOF Or Rs1.BOF Then
                            MsgBox("已經沒有資料了")
                            Call CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        Else
                            Call CsListItemShow()
                        End If
                    End If
                End If
                ' In delete mode F4 redisplays the item without deleting anything.
                If e.KeyCode = Keys.F4 Then
                    Call CsListItemShow()
                End If
            End If
        End If


        '自己的 CODE -- FOR FACTORY
        If Para = "FALIST" Then
            ' In FALIST, length limits and navigation apply only in AM or AD mode. Three bands of
            ' boxes have limits: 2 to 4 and 19 to 21 are limited to 30, and 30 and above are
            ' limited to 75.
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Same truncation as elsewhere. For example, CCHI = 10 and CENG = 26 gives 36,
                ' which is over 30, so 5 + 26 - 1 = 30 characters are kept.
                If T1 >= 2 And T1 <= 4 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Controls("Text1" & T1).Text)
                        Call ChrChk()

                        If (CCHI + CENG) > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                            Controls("Text1" & T1).Refresh()
                            Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                If T1 >= 19 And T1 <= 21 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Controls("Text1" & T1).Text)
                        Call ChrChk()

                        If (CCHI + CENG) > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                            Controls("Text1" & T1).Refresh()
                            Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                If T1 >= 30 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Controls("Text1" & T1).Text)
                        Call ChrChk()

                        If (CCHI + CENG) > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                            Controls("Text1" & T1).Refresh()
                            Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' Here screen "1" covers boxes 0 to 29 and screen "2" covers boxes 30 to 59. These
                ' are smaller ranges than the case list above.
                If e.KeyCode = Keys.Up Then
                    If ScreenTurns = "1" Then
                        If T1 > 0 Then
                            Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 > 30 Then
                            Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text130.Focus()
                            T1 = 30
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If ScreenTurns = "1" Then
                        If T1 < 29 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text129.Focus()
                            T1 = 29
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 59 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text159.Focus()
                            T1 = 59
                        End If
                    End If
                End If

                If e.KeyCode = Keys.Enter Then
                    If ScreenTurns = "1" Then
                        If T1 < 29 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 29 Then
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 59 Then
                            Controls("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 59 Then
                                Text130.Focus()
                                T1 = 30
                            End If
                        End If
                    End If
                End If
            End If

            'FACTORY
            If Para2 = "AM" Or Para2 = "AD" Then
                ' In AD mode a save happens only on screen 1, after boxes 0 to 29 are copied to
                ' the Text4 boxes. PageDown on screen 2 in AD mode does nothing.
                If e.KeyCode = Keys.PageDown Then
                    If Para2 = "AD" Then
                        If ScreenTurns = "1" Then
                            For f = 0 To 29
                                Controls("Text4" & f).Text = Controls("Text1" & f).Text
                            Next
                            If Para2 = "AD" Then
                                Call FctyListSaveItem()
                            End If
                        End If
                    End If
                    ' In AM mode both screens save. Only screen 1 copies boxes 0 to 29 into the
                    ' Text4 boxes first. FaA000 and CsA000 are cleared only on this AM path.
                    If Para2 = "AM" Then
                        If ScreenTurns = "1" Then
                            For f = 0 To 29
                                Controls("Text4" & f).Text = Controls("Text1" & f).Text
                            Next
                            Call FctyListSaveItem()
                        Else
                            Call FctyListSaveItem()
                        End If
                        FaA000 = ""
                        CsA000 = ""
                    End If
                End If
            End If

            If Para2 = "CK" Then
                If e.KeyCode = Keys.PageDown Then
                    Call FctyListItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    ' These five system codes cannot be deleted from the factory list. Any of them
                    ' redisplays the item instead.
                    If Trim(TxtNbr0.Text) = "GENERAL" Or Trim(TxtNbr0.Text) = "A000" Or _
                    Trim(TxtNbr0.Text) = "A0000" Or Trim(TxtNbr0.Text) = "ENGRMK" Or _
                    Trim(TxtNbr0.Text) = "HOUSE" Then
                        MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                        Call FctyListItemShow()
                    Else
                        ' This follows the same seek, delete, update and requery sequence as the
                        ' case list. An empty result closes the connection and the form, then
                        ' shows EXPALL.
                        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                            Rs1.Update()
                        End If
                        Rs1.Requery()
                        If Rs1.EOF Or Rs1.BOF Then
                            MsgBox("已經沒有資料了")
                            Call CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        Else
                            Call FctyListItemShow()
                        End If
                    End If
                End If
                ' F4 in delete mode redisplays the current factory item without deleting.
                If e.KeyCode = Keys.F4 Then
                    Call FctyListItemShow()
                End If
            End If
        End If

        '自己的 CODE -- FACTORY
        If Para = "FCTY" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' In FCTY mode only boxes 7 to 16 have a limit (30). Navigation covers Text10 to
                ' Text135.
                If T1 >= 7 And T1 <= 16 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Controls("Text1" & T1).Text)
                        Call ChrChk()

                        If (CCHI + CENG) > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                            Controls("Text1" & T1).Refresh()
                            Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ' Down clamps at 35. Enter on 35 wraps to Text10 with T1 = 0.
                    If T1 < 35 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text135.Focus()
                        T1 = 35
                    End If
                End If

                If e.KeyCode = Keys.Enter Then
                    If T1 < 35 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 35 Then
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            End If
            ' F1 opens the help text in every FCTY sub-mode, not only while editing.
            If e.KeyCode = Keys.F1 Then
                Call Text1HelpTextExplain()
            End If

            If Para2 = "AM" Or Para2 = "AD" Then
                If e.KeyCode = Keys.PageDown Then
                    ' The record is saved only when both Text10 and Text11 are non-blank.
                    ' Otherwise AD mode calls FctyNbrAdd and AM mode redisplays the item.
                    If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
                        Call FctySaveItem()
                    Else
                        If Para2 = "AD" Then
                            Call FctyNbrAdd()
                        Else
                            Call FctyItemShow()
                        End If
                    End If
                End If
            End If

            If Para2 = "CK" Then
                If e.KeyCode = Keys.PageDown Then
                    Call FctyItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    ' Unlike the list modes, FCTY asks for confirmation before deleting.
                    MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                            Rs1.Update()
                        End If
                    End If
                    ' The requery and empty check run even when the user answers No. So declining
                    ' can still close the form if Rs1 has no rows.
                    Rs1.Requery()
                    If Rs1.EOF Or Rs1.BOF Then
                        MsgBox("已經沒有資料了")
                        Call CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        Call FctyItemShow()
                    End If
                End If
                If e.KeyCode = Keys.F4 Then
                    Call FctyItemShow()
                End If
            End If
        End If


        '自己的 CODE -- FOR SA & SO
        If Para = "SASO" Then
            ' SASO navigation runs from Text11 to Text124. It starts at box 1, not 0. Enter on 24
            ' wraps to Text11.
            If Para2 = "AM" Or Para2 = "AD" Then
                If e.KeyCode = Keys.Up Then
                    If T1 > 1 Then
                        Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text11.Focus()
                        T1 = 1
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ' No length limits are applied in SASO mode.
                    If T1 < 24 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text124.Focus()
                        T1 = 24
                    End If
                End If

                If e.KeyCode = Keys.Enter Then
                    If T1 < 24 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 24 Then
                            Text11.Focus()
                            T1 = 1
                        End If
                    End If
                End If
            End If
            If Para2 = "AM" Or Para2 = "AD" Then
                If e.KeyCode = Keys.PageDown Then
                    Call SasoSaveItem()
                End If
            End If

            If Para2 = "CK" Then
                If e.KeyCode = Keys.PageDown Then
                    Call SasoItemShow()
                End If
            End If

            ' SASO deletes without a confirmation prompt and without requerying Rs1. It goes
            ' straight to SasoItemShow after the delete.
            If Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        Rs1.Delete(AffectEnum.adAffectCurrent)
                        Rs1.Update()
                    End If
                    Call SasoItemShow()
                End If
                If e.KeyCode = Keys.F4 Then
                    Call SasoItemShow()
                End If
            End If
        End If

        '自己的 CODE -- FOR NTUCSRMK
        If Para = "NTUCSRMK" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' NTUCSRMK measures the text on every key, including Backspace and Delete. Boxes
                ' up to 41 are limited to 30, and 42 and up are limited to 75.
                If T1 <= 41 Then
                    CHRTYPE = Trim(Controls("Text1" & T1).Text)
                    Call ChrChk()

                    If (CCHI + CENG) > 30 Then
                        MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                        ' Keeps at most 30 - CCHI / 2 - 1 characters, with Math.Max keeping the
                        ' count from going below zero. For example, CCHI = 20 and CENG = 15 gives
                        ' 35, which is over 30, so Mid keeps 30 - 10 - 1 = 19 characters. Focus is
                        ' not reset here.
                        Controls("Text1" & T1).Text = Mid(CHRTYPE, 1, Math.Max(0, 30 - CCHI / 2 - 1))
                        Controls("Text1" & T1).Refresh()
                    End If
                End If

                If T1 >= 42 Then
                    CHRTYPE = Trim(Controls("Text1" & T1).Text)
                    Call ChrChk()

                    If (CCHI + CENG) > 75 Then
                        MsgBox("你的內容超過 75 個字元, 中文字是 2 個字元 !")
                        ' Same rule with a limit of 75. For example, CCHI = 40 and CENG = 60 gives
                        ' 100, so 75 - 20 - 1 = 54 characters are kept. A CCHI of 148 or more
                        ' makes the count zero and empties the box.
                        Controls("Text1" & T1).Text = Mid(CHRTYPE, 1, Math.Max(0, 75 - CCHI / 2 - 1))
                        Controls("Text1" & T1).Refresh()
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 40 Then
                        Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text140.Focus()
                        T1 = 40
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ' Navigation covers Text140 to Text169. Down clamps at 69, and Enter on 69
                    ' wraps to Text140.
                    If T1 < 69 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text169.Focus()
                        T1 = 69
                    End If
                End If

                If e.KeyCode = Keys.Enter Then
                    If T1 < 69 Then
                        Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 69 Then
                            Text140.Focus()
                            T1 = 40
                        End If
                    End If
                End If
            End If

            ' Only AM mode saves on PageDown. In AD mode PageDown does nothing in this block.
            If Para2 = "AM" Then
                If e.KeyCode = Keys.PageDown Then
                    Call NtuCsRmkSaveItem()
                End If
            End If

        End If

    End Sub

End Class
